/*
 * Shows every built-in parameter of the single selected element in a dialog. Execute reads the
 * selection and tries each BuiltInParameter value on that element. Each parameter it finds becomes
 * a tab-separated line holding the display name, the enum name, the storage type and the value,
 * and PropertiesForm receives those lines.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Autodesk.Revit.UI;
using Autodesk.Revit.DB;
using System.Windows.Forms; // MessageBox
using Autodesk.Revit.Attributes;


namespace PeldaLio
{
    /// <summary>
    /// ReadOnly transaction mode means the command can only read the model.
    /// </summary>
    [Transaction(TransactionMode.ReadOnly)]
    [Regeneration(RegenerationOption.Manual)]
    public class TestFeature : IExternalCommand
    {
        public Result Execute(ExternalCommandData cmdData, ref string msg, ElementSet elemSet)
        {
            Result returnVal = Result.Failed;

            UIApplication uiApp = cmdData.Application;

            // get selected items
            ICollection<ElementId> ids = uiApp.ActiveUIDocument.Selection.GetElementIds();

            // Exactly one element is required, so an empty selection or one with several items
            // goes to the else branch and fails.
            if (ids.Count == 1)
            {
                // get the actual element
                Element elem = uiApp.ActiveUIDocument.Document.GetElement(ids.First<ElementId>());

                List<string> props = new List<string>();
                // Tries every enum value instead of the element's own parameter list, which puts
                // the BuiltInParameter name next to each display name.
                foreach (BuiltInParameter bip in Enum.GetValues(typeof(BuiltInParameter)))
                {
                    // Some parameters throw when read; the empty catch skips that one parameter
                    // and the scan goes on.
                    try
                    {
                        Parameter param = elem.get_Parameter(bip);
                        if (param != null)
                        {
                            StringBuilder sb = new StringBuilder();
                            sb.AppendFormat("{0} ({1})\t", param.Definition.Name, bip.ToString());
                            switch (param.StorageType)
                            {
                                case StorageType.Double:
                                    sb.AppendFormat("double\t{0}", param.AsDouble());
                                    break;
                                case StorageType.ElementId:
                                    sb.Append("Element\t");
                                    // Looks up the referenced id in the active document; an id
                                    // that matches no element prints Not set.
                                    ElementId paramElemId = new ElementId(param.AsElementId().IntegerValue);
                                    Element paramElem = uiApp.ActiveUIDocument.Document.GetElement(paramElemId);
                                    sb.Append(paramElem == null ? "Not set" : paramElem.Name);
                                    break;
                                case StorageType.Integer:
                                    sb.AppendFormat("int\t{0}", param.AsInteger());
                                    break;
                                case StorageType.String:
                                    sb.AppendFormat("string\t{0}", param.AsString());
                                    break;
                                case StorageType.None:
                                    sb.AppendFormat("none\t{0}", param.AsValueString());
                                    break;
                            }
                            props.Add(sb.ToString());
                        }
                    }
                    catch
                    {
                    }
                }

                var propForm = new PropertiesForm(props.ToArray()) { StartPosition = FormStartPosition.CenterParent };
                propForm.ShowDialog();

                returnVal = Result.Succeeded;
            }
            else
            {
                // msg goes back to Revit together with the Failed result that was set at the
                // start.
                msg = "Please select only one element";  // for now this is also the default error case
            }

            return returnVal;
        }
    }
}
