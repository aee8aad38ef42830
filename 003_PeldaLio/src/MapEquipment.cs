/*
 * Shows MapEquipmentForm modally and releases its file mapping once the dialog closes. On OK it
 * runs TransferData.Execute with the same command data. Any exception is shown in a dialog and
 * reported as Failed.
 */
using System;
using Autodesk.Revit.UI;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Events;
using Microsoft.Win32;
using System.Windows.Forms;

namespace PeldaLio
{
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class MapEquipment : IExternalCommand
    {        
        public Result Execute(ExternalCommandData cmdData, ref string msg, ElementSet elemSet)
        {
            UIApplication uiApp = cmdData.Application;

            try
            {
                MapEquipmentForm form = new MapEquipmentForm(uiApp);
                form.StartPosition = FormStartPosition.CenterParent;
                DialogResult dlgResult = form.ShowDialog();
                // Runs before the result is checked, so the form's mapping is closed whether the
                // user pressed OK or cancelled.
                form.CloseFileMapping();
                if (dlgResult == DialogResult.OK)
                {
                    TransferData transfer = new TransferData();
                    transfer.Execute(cmdData, ref msg, elemSet);
                }

                // Succeeded is returned for a cancelled dialog as well as for OK.
                return Result.Succeeded;
            }
            catch (Exception e)
            {
                msg = e.ToString();
                TaskDialog.Show("Error", msg);
                return Result.Failed;
            }
        }
    }
}
