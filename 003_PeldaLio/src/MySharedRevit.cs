using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Media.Imaging; // IconForm
using System.Runtime.InteropServices; // GetAssemblyName
using Autodesk.Revit.UI;
using Autodesk.Revit.DB;
using Autodesk.Revit.ApplicationServices; // GetSharedParameterDefinitionFile
using Autodesk.Revit.Exceptions; // CreateSharedParameter


namespace PeldaLio
{
    public class MySharedRevit
    {
        // This funtion filters Revit elements, returning only those elements of interest to this application.

        // Get the Revit elements of interest to us, and filter for the categories we need.
        public static IList<Element> GetRevitElements(UIDocument uiDoc, FilteredElementCollector collector = null)
        {
            if (collector == null)
                collector = new FilteredElementCollector(uiDoc.Document);
            // Only instances are returned, so family types in these categories are skipped.
            return collector.WherePasses(GetRevitElementFilter()).
                WhereElementIsNotElementType().ToElements();
        }

        private static ElementFilter GetRevitElementFilter()
        {
            return new LogicalOrFilter(new List<ElementFilter>()
                {
                    new ElementCategoryFilter(BuiltInCategory.OST_MechanicalEquipment),
                    new ElementCategoryFilter(BuiltInCategory.OST_DuctTerminal),
                    new ElementCategoryFilter(BuiltInCategory.OST_DuctAccessory),
                    new ElementCategoryFilter(BuiltInCategory.OST_PipeAccessory),
                    new ElementCategoryFilter(BuiltInCategory.OST_MEPSpaces)
                });
        }

        /// <summary>
        /// Returns the drafting view with this name, emptied so it can be redrawn, or a new one if
        /// none exists.
        /// </summary>
        public static ViewDrafting GetDraftingView(Document document, string viewName)
        {
            ViewDrafting targetView = null;
            // Get a list of views we already created that have our view name.
            var viewFilter = new ElementClassFilter(typeof(ViewDrafting));
            var elems = new FilteredElementCollector(document).WherePasses(viewFilter).
                WhereElementIsNotElementType().ToElements();
            foreach (var elem in elems)
            {
                var view = elem as ViewDrafting;
                // The first match by name wins if several views share it.
                if ((view != null) && (view.Name == viewName))
                {
                    targetView = view;
                    break;
                }
            }

            if (targetView != null)
            {
                // Remove the elements in this view so we can regenerate them again.
                var viewElementCollector = new FilteredElementCollector(document, targetView.Id);
                var viewElements = viewElementCollector.ToElements();
                foreach (var viewElem in viewElements)
                {
                    // Elements without a category are left in place, which keeps the view's own
                    // internal elements from being deleted.
                    if (viewElem.Category != null)
                        document.Delete(viewElem.Id);
                }
            }
            else
            {
                // Get the view family type for our drafting views.
                IEnumerable<ViewFamilyType> viewTypes = from elem in
                    (new FilteredElementCollector(document).OfClass(typeof(ViewFamilyType)))
                                                              let type = elem as ViewFamilyType
                    where type.ViewFamily == (ViewFamily)108
                    select type;

                // At this point we know we need to create the drafting view.
                targetView = ViewDrafting.Create(document, viewTypes.First().Id);
                targetView.Name = viewName;
            }
            return targetView;
        }

        //This function gets the only project information in document.
        public static Element GetProjectInformation(Document document)
        {
            var ProjInfoFilter = new ElementCategoryFilter(BuiltInCategory.OST_ProjectInformation);
            var ProjInfoCollector = new FilteredElementCollector(document).
                WherePasses(ProjInfoFilter).WhereElementIsNotElementType().ToElements();
            // There should only be one project information element in the document.
            if (ProjInfoCollector.Count == 1)
                return ProjInfoCollector[0];
            return null;
        }

        public static DefinitionFile GetSharedParametersDefinitionFile(Application app, string assemblyName)
        {
            // Get shared parameters file for HVAC solution.
            string fileName = app.SharedParametersFilename;
            // The shared parameters file is expected beside the assembly; with no backslash the
            // path is empty and the bare file name is used.
            int backslashPos = assemblyName.LastIndexOf("\\");
            string filePath = assemblyName.Substring(0, backslashPos + 1);
            // The application's shared parameters file is switched only long enough to open ours,
            // then restored so the user's setting is unchanged.
            app.SharedParametersFilename = filePath + "HVAC Solution Shared Parameters.txt";
            DefinitionFile sharedParamsFile = app.OpenSharedParameterFile();
            app.SharedParametersFilename = fileName;

            return sharedParamsFile; // Will be null if nothing found.  Note that this isn't
            // an error - this may be called speculatively.
        }

        /// <summary>
        /// Finds the shared parameter whose GUID matches the data type and returns its name, or an
        /// empty string if there is no file or no match.
        /// </summary>
        public static string GetSharedParameterName(Application app, string assemblyName, uint dataType)
        {
            DefinitionFile sharedParamsFile = 
                GetSharedParametersDefinitionFile(app, assemblyName);
            if (sharedParamsFile != null)
            {
                string sharedParamGUIDStr = RevitDataTypes.GetGuidText(dataType);
                foreach (DefinitionGroup dGroup in sharedParamsFile.Groups)
                {
                    foreach (Autodesk.Revit.DB.Definition dDef in dGroup.Definitions)
                    {
                        if (dDef is ExternalDefinition)
                        {
                            ExternalDefinition eDef = dDef as ExternalDefinition;
                            try
                            {
                                string guidString = eDef.GUID.ToString();
                                if (guidString == sharedParamGUIDStr)
                                {
                                    return eDef.Name;
                                }
                            }
                            catch // If the definition has no GUID attached.
                            {
                                // One definition without a GUID ends the whole search with an
                                // empty string instead of moving on to the next definition.
                                return "";
                            }
                        }
                    }
                }
            }
            return ""; // NOP if failure
        }
    }
}
