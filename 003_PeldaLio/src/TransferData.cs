/*
 * Shows the data transfer dialog and, if the user confirms it, builds schedules by running
 * CreateSchedules with the same command data; any error is shown to the user and returned to
 * Revit.
 */
using System;
using System.Windows.Forms; // MessageBox
using Autodesk.Revit.UI;
using Autodesk.Revit.DB;
using Autodesk.Revit.Attributes; // Automatically added by Visual Studio Express verson.

namespace PeldaLio
{
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class TransferData : IExternalCommand
    {
        public Result Execute(ExternalCommandData cmdData, ref string msg, ElementSet elemSet)
        {
            UIApplication uiApp = cmdData.Application;
            try
            {
                var transferDataForm = new TransferDataForm(uiApp) { StartPosition = FormStartPosition.CenterParent };
                DialogResult res = transferDataForm.ShowDialog();
                // The form's file mapping is closed as soon as the dialog returns, whichever
                // button closed it.
                transferDataForm.CloseFileMapping();
                if (res == DialogResult.OK)
                {
                    CreateSchedules css = new CreateSchedules();
                    css.Execute(cmdData, ref msg, elemSet);
                }
                return Result.Succeeded;
            }
            catch (Exception e)
            {
                // An exception from the form or from schedule creation is shown with its full text
                // and also returned through msg.
                msg = e.ToString();
                TaskDialog.Show("Error", msg);
                return Result.Failed;
            }
        }
    }
}
