/*
 * Starts the program registered to open PeldaLio.Project files. GetExeName reads the default value
 * of that type's open command under HKEY_CLASSES_ROOT and extracts the quoted program path.
 * Execute runs that path, and returns Failed when it is empty or when anything throws.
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
    [Transaction(TransactionMode.ReadOnly)]
    [Regeneration(RegenerationOption.Manual)]
    public class LaunchPeldaLio : IExternalCommand
    {
        public Result Execute(ExternalCommandData cmdData, ref string msg, ElementSet elemSet)
        {
            try
            {
                string exeName = GetExeName(ref msg);
                if (exeName.Length > 0)
                {
                    Process.Start(exeName);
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

        private string GetExeName(ref string msg)
        {
            try
            {
                string strExeName = "";
                // A missing key gives null, and the method then returns "".
                RegistryKey key = Registry.ClassesRoot.OpenSubKey("PeldaLio.Project\\shell\\open\\command");
                if (key != null)
                {
                    string s = key.GetValue("") as string;
                    // Only values that begin with a quote are used. For "C:\Prog\app.exe" "%1" the
                    // closing quote is at index 16, and Substring(1, 15) yields C:\Prog\app.exe.
                    // Unquoted values give "".
                    if (s.Length > 2 && s[0] == '\"')
                    {
                        int iOffset = s.IndexOf('\"', 1);
                        if (iOffset != -1)
                        {
                            strExeName = s.Substring(1, iOffset - 1);
                        }
                    }
                }
                return strExeName;
            }
            catch (Exception e)
            {
                msg = e.ToString();
                return "";
            }
        }
    }
}
