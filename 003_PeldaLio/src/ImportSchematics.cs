/*
 * Brings the drawing files that HVAC Solution lists as schematics into drafting views, within one
 * Revit transaction. Execute asks whether to link or import, then opens a FileMappingHVACS
 * connection. GetSchematics writes an XML request and sends it; its reply is walked level by level
 * through the ParseXML_ methods, which set m_PrefixName and fill m_HVACSSchematics. Execute then
 * removes outdated drafting views, gets a view for each schematic through
 * MySharedRevit.GetDraftingView, and links or imports the file into it. An exception rolls back
 * the deletions and loads together.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.UI;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Events;
using System.IO;
using System.Xml;
using System.Windows.Forms;

namespace PeldaLio
{
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class ImportSchematics : IExternalCommand
    {
        /// <summary>
        /// Drafting views whose names begin with this text are deleted on every run, whatever the
        /// current schematic list contains.
        /// </summary>
        static string s_ViewNameStartOld = "HVAC Solution Schematic";
        /// <summary>
        /// Joined to each BaseName to make the view name; base "P1 Zone" becomes "P1 Zone (HVAC
        /// Solution)".
        /// </summary>
        static string s_ViewNameEnd = " (HVAC Solution)";

        /// <summary>
        /// One listed schematic: the file path to load and the base name that fixes its drafting
        /// view's name.
        /// </summary>
        class HVACSSchematic
        {
            string m_PathFilename;
            string m_BaseName;

            public HVACSSchematic(string pathFilename, string baseName)
            {
                m_PathFilename = pathFilename;
                m_BaseName = baseName;
            }

            public string PathFilename
            {
                get
                {
                    return m_PathFilename;
                }
            }

            public string BaseName
            {
                get
                {
                    return m_BaseName;
                }
            }
        }

        /// <summary>
        /// Only the PathFilename parser adds entries here; GetSchematics empties the list before
        /// each request.
        /// </summary>
        List<HVACSSchematic> m_HVACSSchematics = new List<HVACSSchematic>();

        /// <summary>
        /// Execute has to assign this before GetSchematics, which otherwise returns leaving the
        /// list empty.
        /// </summary>
        private FileMappingHVACS m_fileMapping = null;
        /// <summary>
        /// Set from the prefixName attribute on Filenames. When that attribute is absent it stays
        /// null and Execute aborts.
        /// </summary>
        private string m_PrefixName = null;

        public Result Execute(ExternalCommandData cmdData, ref string msg, ElementSet elemSet)
        {
            UIApplication uiApp = cmdData.Application;
            // A single named transaction covers every view deletion and every file load.
            using (Transaction trans = new Transaction(uiApp.ActiveUIDocument.Document, "HVAC Solution - Import Schematic"))
            {
                if (trans.Start() == TransactionStatus.Started)
                {
                    try
                    {
                        bool isLink = false;

                        TaskDialog td = new TaskDialog("HVAC Solution Schematic");
                        td.MainIcon = TaskDialogIcon.TaskDialogIconNone;
                        td.TitleAutoPrefix = false;
                        td.MainInstruction = "Do you want to create a link for the imported files?";
                        td.CommonButtons = TaskDialogCommonButtons.Yes | TaskDialogCommonButtons.No | TaskDialogCommonButtons.Cancel;
                        td.DefaultButton = TaskDialogResult.Yes;
                        // Yes means Link and No means Import. Cancel returns Failed before any
                        // connection is opened.
                        TaskDialogResult tdResult1 = td.Show();
                        if (tdResult1 == TaskDialogResult.Cancel)
                        {
                            return Result.Failed;
                        }

                        isLink = (tdResult1 == TaskDialogResult.Yes);

                        // open connection to HVAC Solution
                        m_fileMapping = new FileMappingHVACS();
                        // Without a successful Create, GetSchematics has no channel to send its
                        // request through.
                        bool bRead = m_fileMapping.Create();
                        if (!bRead)
                        {
                            System.Windows.Forms.MessageBox.Show("Unable to create HVAC Solution connection", "Revit");
                            return Result.Failed;
                        }
                        // get the schematics from HVAC Solution
                        GetSchematics();
                        // Aborts before deleting anything when the prefix or the schematic list is
                        // missing. A null prefix would otherwise reach the Substring comparisons
                        // below.
                        if (m_PrefixName == null || m_PrefixName.Length == 0 || m_HVACSSchematics.Count == 0)
                        {
                            System.Windows.Forms.MessageBox.Show("HVAC Solution schematic files are not available", "Revit");
                            return Result.Failed;
                        }

                        List<ViewDrafting> draftingViews = new List<ViewDrafting>();
                        ElementClassFilter filter = new ElementClassFilter(typeof(ViewDrafting));
                        FilteredElementCollector collector = new FilteredElementCollector(uiApp.ActiveUIDocument.Document).WherePasses(filter);
                        // WhereElementIsNotElementType restricts the results to drafting view
                        // instances.
                        ICollection<Element> collection = collector.WhereElementIsNotElementType().ToElements();
                        foreach (Element e in collection)
                        {
                            ViewDrafting draftView = e as ViewDrafting;
                            if (draftView != null)
                            {
                                bool deleteView = false;

                                // A view is removed if its name starts with s_ViewNameStartOld. It
                                // is also removed if its name starts with m_PrefixName and ends
                                // with s_ViewNameEnd but matches no current schematic. Example:
                                // with prefix "P1" and schematic "P1 Zone", "P1 Old (HVAC
                                // Solution)" goes, "P1 Zone (HVAC Solution)" stays, and "X (HVAC
                                // Solution)" is left alone. The length checks protect the
                                // Substring calls.
                                if (draftView.Name.Length >= s_ViewNameStartOld.Length &&
                                    draftView.Name.Substring(0, s_ViewNameStartOld.Length) == s_ViewNameStartOld)
                                {
                                    deleteView = true;
                                }
                                else if (draftView.Name.Length >= s_ViewNameEnd.Length &&
                                    draftView.Name.Substring(draftView.Name.Length - s_ViewNameEnd.Length) == s_ViewNameEnd &&
                                    draftView.Name.Length >= m_PrefixName.Length &&
                                    draftView.Name.Substring(0, m_PrefixName.Length) == m_PrefixName)
                                {
                                    // search through views
                                    bool found = false;

                                    // Looks for an exact full-name match and stops at the first
                                    // one found.
                                    foreach (HVACSSchematic hvacsSchematic in m_HVACSSchematics)
                                    {
                                        string baseVName = hvacsSchematic.BaseName + s_ViewNameEnd;
                                        if (draftView.Name == baseVName)
                                        {
                                            // matching HVAC Solution schematic name already exists
                                            found = true;
                                            break;
                                        }
                                    }
                                    if (found == false)
                                    {
                                        deleteView = true;
                                    }
                                }
                                if (deleteView == true)
                                {
                                    // The deletion is part of the open transaction, so a later
                                    // rollback brings the view back.
                                    uiApp.ActiveUIDocument.Document.Delete(draftView.Id);
                                }
                            }
                        }


                        foreach (HVACSSchematic hvacsSchematic in m_HVACSSchematics)
                        {
                            string viewName = hvacsSchematic.BaseName + s_ViewNameEnd;
                            // Views that survived the deletion pass have exactly this name and can
                            // be returned here.
                            ViewDrafting viewD = MySharedRevit.GetDraftingView(uiApp.ActiveUIDocument.Document, viewName);

                            ElementId elementId;
                            if (isLink == true)
                            {
                                // Link refers to the external file, while Import copies its
                                // content into the document. Both use default DWGImportOptions and
                                // target viewD.
                                uiApp.ActiveUIDocument.Document.Link(hvacsSchematic.PathFilename, new DWGImportOptions(),
                                    viewD, out elementId);
                            }
                            else
                            {
                                uiApp.ActiveUIDocument.Document.Import(hvacsSchematic.PathFilename, new DWGImportOptions(),
                                    viewD, out elementId);
                            }
                            // Leaves each drafting view at a 1:1 scale once its file is placed.
                            viewD.Scale = 1;
                        }


                        // Reached only when every schematic has loaded. One failure jumps to the
                        // catch, which undoes the deletions too.
                        trans.Commit();
                        return Result.Succeeded;
                    }
                    catch (Exception e)
                    {
                        trans.RollBack();
                        msg = e.ToString();
                        return Result.Failed;
                    }
                }
                return Result.Failed;
            }
        }

        /////////////////////////////////////////////////////////////////////////
        private void GetSchematics()
        {
            // Emptied first, so a missing connection or an empty reply yields no schematics and
            // Execute stops.
            m_HVACSSchematics.Clear();
            if (m_fileMapping == null)
            {
                return;
            }
            // build the request
            StringWriter stringWriter = new StringWriter();
            XmlTextWriter xmlWriter = new XmlTextWriter(stringWriter);

            // The request is an XML declaration followed by
            // <RevitRequest><ImportSchematics/></RevitRequest>.
            xmlWriter.WriteStartDocument();
            xmlWriter.WriteStartElement("RevitRequest");

            xmlWriter.WriteStartElement("ImportSchematics");
            xmlWriter.WriteEndElement();

            xmlWriter.WriteEndElement();
            xmlWriter.Flush();
            // Closing the writer pushes all buffered output into stringWriter before ToString
            // reads it.
            xmlWriter.Close();
            stringWriter.Flush();

            // read the response
            MemoryStream responseMemStream = m_fileMapping.SendRequest(stringWriter.ToString());
            stringWriter.Close();
            // A null or empty stream means there is nothing to parse.
            if (responseMemStream != null && responseMemStream.Length > 0)
            {
                XmlReader responseXml = XmlReader.Create(responseMemStream);
                ParseXML(ref responseXml);
            }
        }

        /////////////////////////////////////////////////////////////////////////
        private void ParseXML(ref XmlReader xmlReader)
        {
            // Walks the entire reply and enters only HVACSResponse elements.
            while (xmlReader.Read())
            {
                if (xmlReader.NodeType == XmlNodeType.Element)
                {
                    if (xmlReader.Name == "HVACSResponse")
                    {
                        ParseXML_HVACSResponse(ref xmlReader);
                    }
                }
            }
        }

        /// <summary>
        /// The same pattern repeats down to PathFilename. Keep the element name, skip empty
        /// elements because they have no end tag, and read children until the matching end tag,
        /// passing recognised ones down a level.
        /// </summary>
        private void ParseXML_HVACSResponse(ref XmlReader xmlReader)
        {
            string startElement = xmlReader.Name;
            bool cont = !xmlReader.IsEmptyElement;
            while (cont && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Element:

                        if (xmlReader.Name == "ImportSchematics")
                        {
                            // The nested call returns with the reader on the child's end tag, so
                            // this loop continues with the next sibling.
                            ParseXML_HVACSResponse_ImportSchematics(ref xmlReader);
                        }
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == startElement)
                        {
                            cont = false;
                        }
                        break;
                }
            }
        }

        private void ParseXML_HVACSResponse_ImportSchematics(ref XmlReader xmlReader)
        {
            string startElement = xmlReader.Name;
            bool cont = !xmlReader.IsEmptyElement;
            while (cont && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Element:

                        if (xmlReader.Name == "Filenames")
                        {
                            ParseXML_HVACSResponse_ImportSchematics_Filenames(ref xmlReader);
                        }
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == startElement)
                        {
                            cont = false;
                        }
                        break;
                }
            }
        }

        private void ParseXML_HVACSResponse_ImportSchematics_Filenames(ref XmlReader xmlReader)
        {
            string startElement = xmlReader.Name;
            bool cont = !xmlReader.IsEmptyElement;

            // Reads attributes while the reader is still on the element; MoveToElement returns it
            // there so the following Read goes into the children.
            if (xmlReader.HasAttributes)
            {
                for (int iAtt = 0; iAtt < xmlReader.AttributeCount; iAtt++)
                {
                    xmlReader.MoveToAttribute(iAtt);
                    if (xmlReader.Name == "prefixName")
                    {
                        // With several Filenames elements, the last prefixName read overwrites
                        // earlier ones.
                        m_PrefixName = xmlReader.Value;
                    }
                }
                xmlReader.MoveToElement();
            }

            while (cont && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Element:

                        if (xmlReader.Name == "PathFilename")
                        {
                            ParseXML_HVACSResponse_ImportSchematics_Filenames_PathFilename(ref xmlReader);
                        }
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == startElement)
                        {
                            cont = false;
                        }
                        break;
                }
            }
        }

        private void ParseXML_HVACSResponse_ImportSchematics_Filenames_PathFilename(
            ref XmlReader xmlReader)
        {
            string startElement = xmlReader.Name;
            bool cont = !xmlReader.IsEmptyElement;

            // Stays empty unless a baseName attribute exists; without it, the element's text is
            // ignored.
            string strBaseName = "";

            if (xmlReader.HasAttributes)
            {
                for (int iAtt = 0; iAtt < xmlReader.AttributeCount; iAtt++)
                {
                    xmlReader.MoveToAttribute(iAtt);
                    if (xmlReader.Name == "baseName")
                    {
                        strBaseName = xmlReader.Value;
                    }
                }
                xmlReader.MoveToElement();
            }

            while (cont && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Text:
                        // For <PathFilename baseName="P1 Zone">C:\d\zone.dwg</PathFilename>, one
                        // entry is added with that path and base. Empty text or an empty base name
                        // is skipped.
                        if (xmlReader.Value.Length > 0 && strBaseName.Length > 0)
                        {
                            // add view
                            m_HVACSSchematics.Add(new HVACSSchematic(xmlReader.Value, strBaseName));
                        }
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == startElement)
                        {
                            cont = false;
                        }
                        break;
                }
            }
        }
    }
}
