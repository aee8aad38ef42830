/*
 * Opens a PDF help file kept in the same folder as the add-in assembly. Execute gets the path from
 * GetHelpName and hands it to the shell through Process.Start. It reports Failed when the path
 * comes back empty or when anything throws, and it passes the exception text back through msg.
 */
using System;
using Autodesk.Revit.UI;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Events;
using Microsoft.Win32;
using System.Diagnostics;

namespace PeldaLio
{
    /// <summary>
    /// ReadOnly transaction mode matches the command, which never changes the Revit document.
    /// </summary>
    [Transaction(TransactionMode.ReadOnly)]
    [Regeneration(RegenerationOption.Manual)]
    public class Help : IExternalCommand
    {
        public Result Execute(ExternalCommandData cmdData, ref string msg, ElementSet elemSet)
        {
            try
            {
                // GetHelpName returns "" only when it caught an exception, and in that case it has
                // already put the error text into msg.
                string pathFilename = GetHelpName(ref msg);
                if (pathFilename.Length > 0)
                {
                    // Process.Start with a document path lets the shell open the file in whatever
                    // program is associated with PDF files.
                    Process.Start(pathFilename);
                    return Result.Succeeded;
                }
                return Result.Failed;
            }
            catch (Exception e)
            {
                msg = e.ToString();
                return Result.Failed;
            }
        }

        private string GetHelpName(ref string msg)
        {
            try
            {
                string dllLocation = this.GetType().Assembly.Location;
                // For "C:\Addins\PeldaLio.dll" the last backslash is at index 9, so Substring(0,
                // 10) keeps "C:\Addins\" and the PDF name is appended to it. With no backslash, -1
                // + 1 gives 0 and only the bare file name remains.
                int lastIndependent = dllLocation.LastIndexOf("\\");
                string helpLocation = dllLocation.Substring(0, lastIndependent + 1) + "HVAC Solution Help.pdf";
                return helpLocation;
            }
            catch (Exception e)
            {
                msg = e.ToString();
                return "";
            }
        }
    }
}
