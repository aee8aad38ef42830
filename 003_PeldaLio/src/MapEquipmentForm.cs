/*
 * Runs a Windows Forms dialog inside Revit that pairs equipment records from HVAC Solution with
 * Revit elements, and sends each link or unlink back as an XML request through a FileMappingHVACS
 * channel. On construction it requests the equipment list and collects Revit elements from the
 * current selection. It then moves every equipment record whose RevitUnique matches an element's
 * UniqueId out of the two source lists and into the linked list. Three backing lists hold the
 * data, three list views show filtered views of them, and each row's Tag points back to its
 * backing object. Link and Unlink send a MapEquipment request, and the shared flag
 * m_isMapEquipmentSuccessful, set by the nested XML parse methods, decides whether anything moves.
 * The owner must call CloseFileMapping, because Dispose does not close the channel.
 */
using System;
using System.IO;
using System.Collections;
using System.Collections.Generic;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using System.Xml;
using System.Windows.Forms;

namespace PeldaLio
{
    public partial class MapEquipmentForm : System.Windows.Forms.Form
    {
        #region Private Classes
        /// <summary>
        /// Holds one equipment record as parsed from a Component element of the response, and is
        /// also the payload written into each MapEquipment request; an empty RevitUnique marks the
        /// record as not linked.
        /// </summary>
        private class HVACSEquipment
        {
            // Private Fields
            private string m_EquipmentDesc = "";        // equipment description
            private string m_ID = "";                   // identifier
            private string m_HVACSUnique = "";          // HVAC Solution unique identifier
            /// <summary>
            /// Compared with Element.UniqueId in GetMappedEquipment; btnLink_Click sets it to the
            /// chosen element's UniqueId and btnUnlink_Click clears it to the empty string before
            /// sending.
            /// </summary>
            private string m_RevitUnique = "";          // Revit unique identifier

            // Constructor
            public HVACSEquipment()
            {
                m_EquipmentDesc = "";
                m_ID = "";
                m_HVACSUnique = "";
                m_RevitUnique = "";
            }

            // Properties
            public string EquipmentDesc
            {
                get { return m_EquipmentDesc; }
                set { m_EquipmentDesc = value; }
            }
            public string ID
            {
                get { return m_ID; }
                set { m_ID = value; }
            }
            public string HVACSUnique
            {
                get { return m_HVACSUnique; }
                set { m_HVACSUnique = value; }
            }
            public string RevitUnique
            {
                get { return m_RevitUnique; }
                set { m_RevitUnique = value; }
            }
        }

        /// <summary>
        /// Wraps a Revit Element so it can sit in m_RevitElement and in a ListViewItem Tag; list
        /// views and linked rows reach the element through the Element property.
        /// </summary>
        private class RevitElement
        {
            // Private Fields
            private Element m_Element;                  // Revit element

            // Constructor
            public RevitElement(Element element)
            {
                m_Element = element;
            }

            // Properties
            public Element Element
            {
                get { return m_Element; }
            }
        }

        /// <summary>
        /// Pairs one equipment record with one Revit element; rows in the linked list view carry it
        /// as their Tag, so Unlink can recover both sides of the pair.
        /// </summary>
        private class MappedEquipment
        {
            // Private Fields
            private HVACSEquipment m_HVACSEquipment;
            private RevitElement m_RevitElement;

            // Constructor
            public MappedEquipment(HVACSEquipment equipHVACS, RevitElement elemRevit)
            {
                m_HVACSEquipment = equipHVACS;
                m_RevitElement = elemRevit;
            }

            // Properties
            public HVACSEquipment HVACSEquipment
            {
                get { return m_HVACSEquipment; }
            }
            public RevitElement RevitElement
            {
                get { return m_RevitElement; }
            }
        }
        #endregion

        #region Private Members
        /// <summary>
        /// Used as the extra combo entry and as the value that AddHVACSEquipmentListView compares
        /// against to show every description.
        /// </summary>
        private const string m_strAll = "(All)";
        private UIApplication m_uiApp;
        private UIDocument m_uiDoc;
        /// <summary>
        /// Request channel to HVAC Solution; both requests built here go through its SendRequest,
        /// which returns the response as a MemoryStream.
        /// </summary>
        private FileMappingHVACS m_fileMapping;
        /// <summary>
        /// Equipment records not yet linked; GetMappedEquipment removes linked ones after loading,
        /// and Link and Unlink move records out of this list and back into it.
        /// </summary>
        private List<HVACSEquipment> m_HVACSEquipment = new List<HVACSEquipment>();
        /// <summary>
        /// Revit elements available for linking; linked elements are removed from this list.
        /// </summary>
        private List<RevitElement> m_RevitElement = new List<RevitElement>();
        private List<MappedEquipment> m_MappedEquipment = new List<MappedEquipment>();
        /// <summary>
        /// Result of the last MapEquipment request, written by ParseXML_HVACSResponse_MapEquipment
        /// and read by the Link and Unlink handlers right after SendMapEquipmentRequest returns.
        /// </summary>
        private bool m_isMapEquipmentSuccessful = false;
        #endregion

        #region Form Designer
        /// <summary>
        /// InitializeComponent never assigns this, so it stays null and the check in Dispose skips
        /// it.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.ComboBox cbHVACSEquipmentEquipmentDesc;
        private System.Windows.Forms.Button btnLink;
        private System.Windows.Forms.Button btnUnlink;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.ListView listViewHVACS;
        private System.Windows.Forms.ListView listViewRevit;
        private System.Windows.Forms.ListView listViewMapped;
        private System.Windows.Forms.ColumnHeader colHVACSEquipmentDesc;
        private System.Windows.Forms.ColumnHeader colHVACSID;
        private System.Windows.Forms.ColumnHeader colRevitName;
        private System.Windows.Forms.ColumnHeader colRevitType;
        private System.Windows.Forms.ColumnHeader colRevitMark;
        private System.Windows.Forms.ColumnHeader colMappedEquipmentDesc;
        private System.Windows.Forms.ColumnHeader colMappedID;
        private System.Windows.Forms.ColumnHeader colMappedName;
        private System.Windows.Forms.ColumnHeader colMappedType;
        private System.Windows.Forms.ColumnHeader colMappedMark;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox filterHVACS;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.TextBox filterRevit;

        /// <summary>
        /// Releases only the designer container; the file mapping is closed separately through
        /// CloseFileMapping.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Lays out the description combo, two filter boxes and three list views, and wires their
        /// click, double-click, column-click, text and selection events to the handlers below;
        /// Transfer Data and Close only set DialogResult to OK and Cancel.
        /// </summary>
        private void InitializeComponent()
        {
            this.cbHVACSEquipmentEquipmentDesc = new System.Windows.Forms.ComboBox();
            this.btnLink = new System.Windows.Forms.Button();
            this.btnUnlink = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.listViewHVACS = new System.Windows.Forms.ListView();
            this.colHVACSEquipmentDesc = new System.Windows.Forms.ColumnHeader();
            this.colHVACSID = new System.Windows.Forms.ColumnHeader();
            this.listViewRevit = new System.Windows.Forms.ListView();
            this.colRevitName = new System.Windows.Forms.ColumnHeader();
            this.colRevitType = new System.Windows.Forms.ColumnHeader();
            this.colRevitMark = new System.Windows.Forms.ColumnHeader();
            this.listViewMapped = new System.Windows.Forms.ListView();
            this.colMappedEquipmentDesc = new System.Windows.Forms.ColumnHeader();
            this.colMappedID = new System.Windows.Forms.ColumnHeader();
            this.colMappedName = new System.Windows.Forms.ColumnHeader();
            this.colMappedType = new System.Windows.Forms.ColumnHeader();
            this.colMappedMark = new System.Windows.Forms.ColumnHeader();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.button1 = new System.Windows.Forms.Button();
            this.label4 = new System.Windows.Forms.Label();
            this.filterHVACS = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.filterRevit = new System.Windows.Forms.TextBox();
            this.SuspendLayout();
            // 
            // cbHVACSEquipmentEquipmentDesc
            // 
            this.cbHVACSEquipmentEquipmentDesc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbHVACSEquipmentEquipmentDesc.FormattingEnabled = true;
            this.cbHVACSEquipmentEquipmentDesc.Location = new System.Drawing.Point(12, 26);
            this.cbHVACSEquipmentEquipmentDesc.Name = "cbHVACSEquipmentEquipmentDesc";
            this.cbHVACSEquipmentEquipmentDesc.Size = new System.Drawing.Size(400, 21);
            this.cbHVACSEquipmentEquipmentDesc.Sorted = true;
            this.cbHVACSEquipmentEquipmentDesc.TabIndex = 0;
            this.cbHVACSEquipmentEquipmentDesc.SelectedIndexChanged += new System.EventHandler(this.cbHVACSEquipmentEquipmentDesc_SelectedIndexChanged);
            // 
            // btnLink
            // 
            this.btnLink.Location = new System.Drawing.Point(337, 295);
            this.btnLink.Name = "btnLink";
            this.btnLink.Size = new System.Drawing.Size(75, 23);
            this.btnLink.TabIndex = 5;
            this.btnLink.Text = "&Link";
            this.btnLink.UseVisualStyleBackColor = true;
            this.btnLink.Click += new System.EventHandler(this.btnLink_Click);
            // 
            // btnUnlink
            // 
            this.btnUnlink.Location = new System.Drawing.Point(418, 295);
            this.btnUnlink.Name = "btnUnlink";
            this.btnUnlink.Size = new System.Drawing.Size(75, 23);
            this.btnUnlink.TabIndex = 6;
            this.btnUnlink.Text = "&Unlink";
            this.btnUnlink.UseVisualStyleBackColor = true;
            this.btnUnlink.Click += new System.EventHandler(this.btnUnlink_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(743, 605);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 23);
            this.btnCancel.TabIndex = 9;
            this.btnCancel.Text = "&Close";
            this.btnCancel.UseVisualStyleBackColor = true;
            // 
            // listViewHVACS
            // 
            this.listViewHVACS.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colHVACSEquipmentDesc,
            this.colHVACSID});
            this.listViewHVACS.FullRowSelect = true;
            this.listViewHVACS.HideSelection = false;
            this.listViewHVACS.Location = new System.Drawing.Point(12, 78);
            this.listViewHVACS.MultiSelect = false;
            this.listViewHVACS.Name = "listViewHVACS";
            this.listViewHVACS.Size = new System.Drawing.Size(400, 211);
            this.listViewHVACS.Sorting = System.Windows.Forms.SortOrder.Ascending;
            this.listViewHVACS.TabIndex = 3;
            this.listViewHVACS.UseCompatibleStateImageBehavior = false;
            this.listViewHVACS.View = System.Windows.Forms.View.Details;
            this.listViewHVACS.ColumnClick += new System.Windows.Forms.ColumnClickEventHandler(this.listViewHVACS_ColumnClick);
            this.listViewHVACS.Click += new System.EventHandler(this.listViewHVACS_Click);
            this.listViewHVACS.DoubleClick += new System.EventHandler(this.listViewHVACS_DoubleClick);
            // 
            // colHVACSEquipmentDesc
            // 
            this.colHVACSEquipmentDesc.Text = "Equipment Description";
            this.colHVACSEquipmentDesc.Width = 259;
            // 
            // colHVACSID
            // 
            this.colHVACSID.Text = "ID";
            this.colHVACSID.Width = 135;
            // 
            // listViewRevit
            // 
            this.listViewRevit.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colRevitName,
            this.colRevitType,
            this.colRevitMark});
            this.listViewRevit.FullRowSelect = true;
            this.listViewRevit.HideSelection = false;
            this.listViewRevit.Location = new System.Drawing.Point(418, 78);
            this.listViewRevit.MultiSelect = false;
            this.listViewRevit.Name = "listViewRevit";
            this.listViewRevit.Size = new System.Drawing.Size(400, 211);
            this.listViewRevit.Sorting = System.Windows.Forms.SortOrder.Ascending;
            this.listViewRevit.TabIndex = 4;
            this.listViewRevit.UseCompatibleStateImageBehavior = false;
            this.listViewRevit.View = System.Windows.Forms.View.Details;
            this.listViewRevit.ColumnClick += new System.Windows.Forms.ColumnClickEventHandler(this.listViewRevit_ColumnClick);
            this.listViewRevit.Click += new System.EventHandler(this.listViewRevit_Click);
            this.listViewRevit.DoubleClick += new System.EventHandler(this.listViewRevit_DoubleClick);
            // 
            // colRevitName
            // 
            this.colRevitName.Text = "Name";
            this.colRevitName.Width = 169;
            // 
            // colRevitType
            // 
            this.colRevitType.Text = "Type";
            this.colRevitType.Width = 166;
            // 
            // colRevitMark
            // 
            this.colRevitMark.Text = "Mark";
            // 
            // listViewMapped
            // 
            this.listViewMapped.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colMappedEquipmentDesc,
            this.colMappedID,
            this.colMappedName,
            this.colMappedType,
            this.colMappedMark});
            this.listViewMapped.FullRowSelect = true;
            this.listViewMapped.HideSelection = false;
            this.listViewMapped.Location = new System.Drawing.Point(12, 324);
            this.listViewMapped.Name = "listViewMapped";
            this.listViewMapped.Size = new System.Drawing.Size(806, 275);
            this.listViewMapped.Sorting = System.Windows.Forms.SortOrder.Ascending;
            this.listViewMapped.TabIndex = 7;
            this.listViewMapped.UseCompatibleStateImageBehavior = false;
            this.listViewMapped.View = System.Windows.Forms.View.Details;
            this.listViewMapped.ColumnClick += new System.Windows.Forms.ColumnClickEventHandler(this.listViewMapped_ColumnClick);
            this.listViewMapped.Click += new System.EventHandler(this.listViewMapped_Click);
            this.listViewMapped.DoubleClick += new System.EventHandler(this.listViewMapped_DoubleClick);
            // 
            // colMappedEquipmentDesc
            // 
            this.colMappedEquipmentDesc.Text = "Equipment Description";
            this.colMappedEquipmentDesc.Width = 263;
            // 
            // colMappedID
            // 
            this.colMappedID.Text = "ID";
            this.colMappedID.Width = 138;
            // 
            // colMappedName
            // 
            this.colMappedName.Text = "Name";
            this.colMappedName.Width = 178;
            // 
            // colMappedType
            // 
            this.colMappedType.Text = "Type";
            this.colMappedType.Width = 163;
            // 
            // colMappedMark
            // 
            this.colMappedMark.Text = "Mark";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(9, 7);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(129, 13);
            this.label1.TabIndex = 14;
            this.label1.Text = "HVAC Solution equipment";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(415, 7);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(72, 13);
            this.label2.TabIndex = 15;
            this.label2.Text = "Revit element";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(9, 305);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(91, 13);
            this.label3.TabIndex = 16;
            this.label3.Text = "Linked equipment";
            // 
            // button1
            // 
            this.button1.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.button1.Location = new System.Drawing.Point(587, 605);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(150, 23);
            this.button1.TabIndex = 8;
            this.button1.Text = "&Transfer Data";
            this.button1.UseVisualStyleBackColor = true;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(13, 56);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(32, 13);
            this.label4.TabIndex = 19;
            this.label4.Text = "Filter:";
            // 
            // filterHVACS
            // 
            this.filterHVACS.Location = new System.Drawing.Point(51, 53);
            this.filterHVACS.Name = "filterHVACS";
            this.filterHVACS.Size = new System.Drawing.Size(361, 20);
            this.filterHVACS.TabIndex = 1;
            this.filterHVACS.TextChanged += new System.EventHandler(this.filterHVACS_TextChanged);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(419, 56);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(32, 13);
            this.label5.TabIndex = 21;
            this.label5.Text = "Filter:";
            // 
            // filterRevit
            // 
            this.filterRevit.Location = new System.Drawing.Point(457, 53);
            this.filterRevit.Name = "filterRevit";
            this.filterRevit.Size = new System.Drawing.Size(361, 20);
            this.filterRevit.TabIndex = 2;
            this.filterRevit.TextChanged += new System.EventHandler(this.filterRevit_TextChanged);
            // 
            // MapEquipmentForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(829, 639);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.filterRevit);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.filterHVACS);
            this.Controls.Add(this.button1);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.listViewMapped);
            this.Controls.Add(this.listViewRevit);
            this.Controls.Add(this.listViewHVACS);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnUnlink);
            this.Controls.Add(this.btnLink);
            this.Controls.Add(this.cbHVACSEquipmentEquipmentDesc);
            this.Name = "MapEquipmentForm";
            this.Text = "Map Equipment";
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion

        /// <summary>
        /// The order matters. InitializeComponent must run before loading, because the list-view
        /// fill reads the combo and filter boxes. GetMappedEquipment must follow both loaders,
        /// because it removes linked entries from their lists. The combo must be filled and set to
        /// "(All)" before the equipment view is filled, or every record would fail the description
        /// filter.
        /// </summary>
        public MapEquipmentForm(UIApplication uiApp)
        {
            m_uiApp = uiApp;
            m_uiDoc = uiApp.ActiveUIDocument;

            // create FileMappingHVACS object
            m_fileMapping = new FileMappingHVACS();
            // A failed Create only shows a message; the object stays non-null, so
            // GetHVACSEquipment still calls SendRequest on it.
            if (m_fileMapping.Create() == false)
            {
                MessageBox.Show("Unable to create HVAC Solution connection", "Revit");
            }

            InitializeComponent();

            // get data
            GetHVACSEquipment();            // get HVAC Solution equipment
            // Uses the current Revit selection when one exists; see GetRevitElement.
            GetRevitElement();              // gets Revit elements
            GetMappedEquipment();           // gets mapped Revit elements

            // update data
            UpdateHVACSEquipmentEquipmentDescComboBox();
            UpdateHVACSEquipmentListView();
            UpdateRevitElementListView();
            UpdateMappedEquipmentListView();

            // set button states
            SetLinkUnlinkButtonStates();
        }

        /// <summary>
        /// The caller must call this when it is done with the form; nothing else here closes the
        /// mapping.
        /// </summary>
        public void CloseFileMapping()
        {
            m_fileMapping.Close();
        }

        #region Private Methods

        /// <summary>
        /// Sends a GetEquipment request and fills m_HVACSEquipment through ParseXML; if there is no
        /// mapping object, or the response is null or empty, the list is left empty.
        /// </summary>
        private void GetHVACSEquipment()
        {
            // clear prior data
            m_HVACSEquipment.Clear();

            if (m_fileMapping == null)
            {
                return;
            }

            // build request
            StringWriter stringWriter = new StringWriter();
            // GetEquipment has no content between its start and end calls, so the request is a
            // RevitRequest document holding a single empty GetEquipment element.
            XmlTextWriter xmlWriter = new XmlTextWriter(stringWriter);
            xmlWriter.WriteStartDocument();
            xmlWriter.WriteStartElement("RevitRequest");            // start 'RevitRequest'
            xmlWriter.WriteStartElement("GetEquipment");            // start 'GetEquipment'
            xmlWriter.WriteEndElement();                            // end 'GetEquipment'
            xmlWriter.WriteEndElement();                            // end 'RevitRequest'
            xmlWriter.Flush();
            xmlWriter.Close();
            stringWriter.Flush();

            // send request
            MemoryStream ms = m_fileMapping.SendRequest(stringWriter.ToString());
            stringWriter.Close();

            // parse results
            if (ms != null && ms.Length > 0)
            {
                // Only a non-empty stream is parsed; each complete Component in it is appended to
                // m_HVACSEquipment by the nested parse methods.
                XmlReader xmlReader = XmlReader.Create(ms);
                this.ParseXML(ref xmlReader);
            }
        }

        /// <summary>
        /// Builds m_MappedEquipment by matching each record's RevitUnique against the UniqueId of
        /// elements returned by MySharedRevit.GetRevitElements for a null collector, then removes
        /// the matched records and elements from the two source lists.
        /// </summary>
        private void GetMappedEquipment()
        {
            // clear prior data
            m_MappedEquipment.Clear();

            // mapped indices
            List<int> hvacsEquipIndices = new List<int>();
            // Positions of matched elements within m_RevitElement, kept ascending so the removal
            // loop below can delete from the end.
            List<int> revitElemIndices = new List<int>();

            // This set may differ from m_RevitElement when GetRevitElement passed a selection; a
            // record whose element is here but not in m_RevitElement still becomes linked, but no
            // Revit entry is removed.
            ICollection<Element> elements = MySharedRevit.GetRevitElements(m_uiDoc, null);
            for (int idx1 = 0; idx1 < m_HVACSEquipment.Count; ++idx1)
            {
                HVACSEquipment equipHVACS = m_HVACSEquipment[idx1];
                // An empty RevitUnique means the record is unlinked, so no search is done.
                if (equipHVACS.RevitUnique.Length == 0)
                {
                    continue;
                }

                // find Revit element
                foreach (Element elem1 in elements)
                {
                    if (elem1.UniqueId != equipHVACS.RevitUnique)
                    {
                        continue;
                    }

                    // got one - create new objects
                    RevitElement elemRevit = new RevitElement(elem1);
                    // The linked pair wraps elem1 in a new RevitElement rather than reusing the
                    // wrapper held in m_RevitElement.
                    MappedEquipment equipMapped = new MappedEquipment(equipHVACS, elemRevit);

                    // save mapped index
                    hvacsEquipIndices.Add(idx1);

                    // idx1 only grows, so hvacsEquipIndices stays ascending without extra work;
                    // the element's position in m_RevitElement is what the removal step needs, so
                    // it is searched for here.
                    for (int idx2 = 0; idx2 < m_RevitElement.Count; ++idx2)
                    {
                        RevitElement elem2 = m_RevitElement[idx2];
                        if (elem1.UniqueId != elem2.Element.UniqueId)
                        {
                            continue;
                        }

                        // insert sorted
                        bool found = false;
                        // Insertion step: idx2 goes before the first stored index larger than it.
                        // Example: with [2, 7] stored, idx2 = 5 is inserted at position 1, giving
                        // [2, 5, 7]; idx2 = 9 finds no larger entry and is appended by the Add
                        // below.
                        for (int idx3 = 0; idx3 < revitElemIndices.Count; ++idx3)
                        {
                            if (idx2 < revitElemIndices[idx3])
                            {
                                revitElemIndices.Insert(idx3, idx2);
                                found = true;
                                break;
                            }
                        }
                        if (found)
                        {
                            // Either branch ends the idx2 scan once the element has been placed.
                            break;
                        }

                        // add new index
                        revitElemIndices.Add(idx2);

                        // got it
                        break;
                    }

                    // save mapped equipment
                    m_MappedEquipment.Add(equipMapped);

                    // Stops at the first element with a matching UniqueId and moves on to the next
                    // record.
                    break;
                }
            }

            // remove mapped equipment from main lists
            if (hvacsEquipIndices.Count > 0)
            {
                // remove HVAC Solution equipment
                for (int idx = hvacsEquipIndices.Count - 1; idx >= 0; --idx)
                {
                    // Removing from the highest index down keeps the lower indices valid. Example:
                    // with [1, 4], removing 4 first leaves index 1 on the same record; removing 1
                    // first would shift the record at 4 to position 3.
                    m_HVACSEquipment.RemoveAt(hvacsEquipIndices[idx]);
                }
            }
            if (revitElemIndices.Count > 0)
            {
                // remove Revit elements
                for (int idx = revitElemIndices.Count - 1; idx >= 0; --idx)
                {
                    // Same descending order, for the same reason, on the sorted Revit indices.
                    m_RevitElement.RemoveAt(revitElemIndices[idx]);
                }
            }
        }

        /// <summary>
        /// Entry point for both kinds of response: scans for an HVACSResponse element and hands the
        /// reader on, ignoring other elements. The reader is passed by ref and advanced by the
        /// nested methods, so this loop resumes after whatever they consumed.
        /// </summary>
        private void ParseXML(ref XmlReader xmlReader)
        {
            while (xmlReader.Read())
            {
                if (xmlReader.NodeType != XmlNodeType.Element)
                {
                    continue;
                }

                if (xmlReader.Name == "HVACSResponse")
                {
                    this.ParseXML_HVACSResponse(ref xmlReader);
                }
            }
        }

        /// <summary>
        /// Every nested parse method follows one pattern: remember the current element name, read
        /// until its matching EndElement, and dispatch known child elements to a deeper method.
        /// This level routes GetEquipment and MapEquipment.
        /// </summary>
        private void ParseXML_HVACSResponse(ref XmlReader xmlReader)
        {
            // save initial node
            string initialNode = xmlReader.Name;
            // An empty element such as <X/> produces no EndElement node, so without this check the
            // loop would read past it into the following content.
            bool check = !xmlReader.IsEmptyElement;

            while (check && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Element:
                        if (xmlReader.Name == "GetEquipment")
                        {
                            this.ParseXML_HVACSResponse_GetEquipment(ref xmlReader);
                        }
                        else if (xmlReader.Name == "MapEquipment")
                        {
                            this.ParseXML_HVACSResponse_MapEquipment(ref xmlReader);
                        }
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == initialNode)
                        {
                            check = false;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Routes the Components child of a GetEquipment response.
        /// </summary>
        private void ParseXML_HVACSResponse_GetEquipment(ref XmlReader xmlReader)
        {
            // save initial node
            string initialNode = xmlReader.Name;
            bool check = !xmlReader.IsEmptyElement;

            while (check && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Element:
                        if (xmlReader.Name == "Components")
                        {
                            this.ParseXML_HVACSResponse_GetEquipment_Components(ref xmlReader);
                        }
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == initialNode)
                        {
                            check = false;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Routes each Component child to the method that builds one equipment record.
        /// </summary>
        private void ParseXML_HVACSResponse_GetEquipment_Components(ref XmlReader xmlReader)
        {
            // save initial node
            string initialNode = xmlReader.Name;
            bool check = !xmlReader.IsEmptyElement;

            while (check && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Element:
                        if (xmlReader.Name == "Component")
                        {
                            this.ParseXML_HVACSResponse_GetEquipment_Components_Component(ref xmlReader);
                        }
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == initialNode)
                        {
                            check = false;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Builds one HVACSEquipment from a Component; fields missing from the XML keep their
        /// empty-string defaults. The record is added only when the closing Component tag is read,
        /// so an empty &lt;Component/&gt; adds nothing.
        /// </summary>
        private void ParseXML_HVACSResponse_GetEquipment_Components_Component(ref XmlReader xmlReader)
        {
            // save initial node
            string initialNode = xmlReader.Name;
            bool check = !xmlReader.IsEmptyElement;
            HVACSEquipment equip = new HVACSEquipment();

            while (check && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Element:
                        if (xmlReader.Name == "EquipmentDesc")
                        {
                            // HVACSEquipment is a class, so the child methods set properties on
                            // this same object whether or not it is passed by ref.
                            this.ParseXML_HVACSResponse_GetEquipment_Components_Component_EquipmentDesc(ref xmlReader, ref equip);
                        }
                        else if (xmlReader.Name == "ID")
                        {
                            this.ParseXML_HVACSResponse_GetEquipment_Components_Component_ID(ref xmlReader, ref equip);
                        }
                        else if (xmlReader.Name == "HVACSUnique")
                        {
                            this.ParseXML_HVACSResponse_GetEquipment_Components_Component_HVACSUnique(ref xmlReader, ref equip);
                        }
                        else if (xmlReader.Name == "RevitUnique")
                        {
                            this.ParseXML_HVACSResponse_GetEquipment_Components_Component_RevitUnique(ref xmlReader, ref equip);
                        }
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == initialNode)
                        {
                            m_HVACSEquipment.Add(equip);
                            check = false;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Copies the element's text into EquipmentDesc; if several Text nodes occur, the last one
        /// wins, and an element with no text leaves the empty default.
        /// </summary>
        private void ParseXML_HVACSResponse_GetEquipment_Components_Component_EquipmentDesc(ref XmlReader xmlReader, ref HVACSEquipment equipment)
        {
            // save initial node
            string initialNode = xmlReader.Name;
            bool check = !xmlReader.IsEmptyElement;

            while (check && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Text:
                        equipment.EquipmentDesc = xmlReader.Value;
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == initialNode)
                        {
                            check = false;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Same pattern as the description reader, storing the text into ID.
        /// </summary>
        private void ParseXML_HVACSResponse_GetEquipment_Components_Component_ID(ref XmlReader xmlReader, ref HVACSEquipment equipment)
        {
            // save initial node
            string initialNode = xmlReader.Name;
            bool check = !xmlReader.IsEmptyElement;

            while (check && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Text:
                        equipment.ID = xmlReader.Value;
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == initialNode)
                        {
                            check = false;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Same pattern, storing the text into HVACSUnique.
        /// </summary>
        private void ParseXML_HVACSResponse_GetEquipment_Components_Component_HVACSUnique(ref XmlReader xmlReader, ref HVACSEquipment equipment)
        {
            // save initial node
            string initialNode = xmlReader.Name;
            bool check = !xmlReader.IsEmptyElement;

            while (check && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Text:
                        equipment.HVACSUnique = xmlReader.Value;
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == initialNode)
                        {
                            check = false;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Same pattern, storing the text into RevitUnique; a record where this is empty or absent
        /// is treated as unlinked by GetMappedEquipment.
        /// </summary>
        private void ParseXML_HVACSResponse_GetEquipment_Components_Component_RevitUnique(ref XmlReader xmlReader, ref HVACSEquipment equipment)
        {
            // save initial node
            string initialNode = xmlReader.Name;
            bool check = !xmlReader.IsEmptyElement;

            while (check && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Text:
                        equipment.RevitUnique = xmlReader.Value;
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == initialNode)
                        {
                            check = false;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Sets the shared flag from the children of MapEquipment: a child named Success sets it
        /// true and any other child sets it false, so the last child element decides. With no child
        /// elements, the flag keeps the false value that SendMapEquipmentRequest set before
        /// sending.
        /// </summary>
        private void ParseXML_HVACSResponse_MapEquipment(ref XmlReader xmlReader)
        {
            // save initial node
            string initialNode = xmlReader.Name;
            bool check = !xmlReader.IsEmptyElement;

            while (check && xmlReader.Read())
            {
                switch (xmlReader.NodeType)
                {
                    case XmlNodeType.Element:
                        if (xmlReader.Name == "Success")
                        {
                            m_isMapEquipmentSuccessful = true;
                        }
                        else
                        {
                            m_isMapEquipmentSuccessful = false;
                        }
                        break;
                    case XmlNodeType.EndElement:
                        if (xmlReader.Name == initialNode)
                        {
                            check = false;
                        }
                        break;
                }
            }
        }
        #endregion

        #region Equipment Description combobox
        /// <summary>
        /// Lists each distinct equipment description once, plus "(All)", and selects "(All)"; the
        /// side list skips duplicates. The combo is Sorted, so items display in sorted order
        /// whatever the insertion order.
        /// </summary>
        private void UpdateHVACSEquipmentEquipmentDescComboBox()
        {
            // clear values
            this.cbHVACSEquipmentEquipmentDesc.Items.Clear();

            // update values
            List<string> strEquipmentDescList = new List<string>();
            foreach (HVACSEquipment equip in m_HVACSEquipment)
            {
                if (!strEquipmentDescList.Contains(equip.EquipmentDesc))
                {
                    strEquipmentDescList.Add(equip.EquipmentDesc);
                    this.cbHVACSEquipmentEquipmentDesc.Items.Add(equip.EquipmentDesc);
                }
            }

            // add an 'All' entry
            this.cbHVACSEquipmentEquipmentDesc.Items.Add(m_strAll);

            // select the 'All' entry
            this.cbHVACSEquipmentEquipmentDesc.Text = m_strAll;
        }
        #endregion

        #region HVAC Solution equipment listview
        /// <summary>
        /// Rebuilds the equipment view from m_HVACSEquipment, applying the current combo value and
        /// filter text to each record.
        /// </summary>
        private void UpdateHVACSEquipmentListView()
        {
            this.listViewHVACS.Items.Clear();

            foreach (HVACSEquipment equip in m_HVACSEquipment )
            {
                this.AddHVACSEquipmentListView(equip);
            }
        }

        /// <summary>
        /// A record is shown only if the combo is "(All)" or equals its description and, when
        /// filter text is present, that text appears case-insensitively in its description or ID.
        /// Example: filter "Fan" with description "Exhaust fan" and ID "EF-2" becomes "fan", which
        /// is found in "exhaust fan", so the row shows; "pump" matches neither.
        /// </summary>
        private void AddHVACSEquipmentListView(HVACSEquipment equipment)
        {
            bool addIt = false;

            // filter by equipment description
            if (this.cbHVACSEquipmentEquipmentDesc.Text == m_strAll ||
                this.cbHVACSEquipmentEquipmentDesc.Text == equipment.EquipmentDesc)
            {
                addIt = true;

                // filter by filter string
                if (this.filterHVACS.Text.Length > 0)
                {
                    string str0 = this.filterHVACS.Text.ToLower();
                    string str1 = equipment.EquipmentDesc.ToLower();
                    string str2 = equipment.ID.ToLower();
                    if (!str1.Contains(str0) && !str2.Contains(str0))
                    {
                        addIt = false;
                    }
                }
            }

            if (addIt)
            {
                ListViewItem item = new ListViewItem(equipment.EquipmentDesc);
                item.SubItems.Add(equipment.ID);
                // The Tag links the row back to its backing record, which btnLink_Click reads.
                item.Tag = equipment;
                this.listViewHVACS.Items.Add(item);
            }
        }
        #endregion

        #region General Events
        /// <summary>
        /// Changing the description rebuilds the list, so the selection is cleared and the Link
        /// state recomputed.
        /// </summary>
        private void cbHVACSEquipmentEquipmentDesc_SelectedIndexChanged(object sender, EventArgs e)
        {
            this.UpdateHVACSEquipmentListView();

            // clear HVAC Solution selections
            this.listViewHVACS.SelectedItems.Clear();

            // set link button state
            this.SetLinkUnlinkButtonStates();
        }
        #endregion

        #region Revit element listview
        /// <summary>
        /// Fills m_RevitElement from MySharedRevit.GetRevitElements, passing a collector over the
        /// current selection when anything is selected and null otherwise.
        /// </summary>
        private void GetRevitElement()
        {
            // clear prior data
            m_RevitElement.Clear();

            // get current selection set
            FilteredElementCollector selElementCol = null;
            ICollection<ElementId> selElementIds = m_uiDoc.Selection.GetElementIds();
            if (selElementIds.Count != 0)
            {
                selElementCol = new FilteredElementCollector(m_uiDoc.Document, selElementIds);
            }

            // get applicable Revit elements
            foreach (Element elem in MySharedRevit.GetRevitElements(m_uiDoc, selElementCol))
            {
                RevitElement elemRevit = new RevitElement(elem);
                m_RevitElement.Add(elemRevit);
            }
        }

        /// <summary>
        /// Rebuilds the Revit view from m_RevitElement, applying the current filter text to each
        /// element.
        /// </summary>
        private void UpdateRevitElementListView()
        {
            this.listViewRevit.Items.Clear();

            foreach (RevitElement elem in m_RevitElement)
            {
                this.AddRevitElementListView(elem);
            }
        }

        /// <summary>
        /// Family instances with a family are shown as equipment: family name, instance name, and a
        /// mark from DOOR_NUMBER. All other elements are shown as spaces: element name, the fixed
        /// text "Space", and a mark from ROOM_NUMBER. Filter text is matched case-insensitively
        /// against the three shown values.
        /// </summary>
        private void AddRevitElementListView(RevitElement elemRevit)
        {
            bool addIt = true;

            Element elem = elemRevit.Element;
            FamilyInstance famInst = elem as FamilyInstance;
            FamilySymbol famSym = (famInst != null) ? famInst.Symbol : null;
            Family fam = (famSym != null) ? famSym.Family : null;

            ListViewItem item;
            if (fam != null)
            {
                // equipment

                // get data
                Parameter param = famInst.get_Parameter(BuiltInParameter.DOOR_NUMBER);
                string mark = param.AsString();

                // filter by filter string
                if (this.filterRevit.Text.Length > 0)
                {
                    string str0 = this.filterRevit.Text.ToLower();
                    string str1 = fam.Name.ToLower();
                    string str2 = famInst.Name.ToLower();
                    // A null mark is matched as the empty string, so ToLower is never called on
                    // null.
                    string str3 = (mark != null) ? mark.ToLower() : "";
                    if (!str1.Contains(str0) && !str2.Contains(str0) && !str3.Contains(str0))
                    {
                        addIt = false;
                    }
                }

                // create new listview item
                item = new ListViewItem(fam.Name);
                item.SubItems.Add(famInst.Name);
                item.SubItems.Add(mark);
            }
            else
            {
                // space

                // get data
                Parameter param = elem.get_Parameter(BuiltInParameter.ROOM_NUMBER);
                string mark = param.AsString();
                string name = elem.Name;
                string type = "Space";

                // filter by filter string
                if (this.filterRevit.Text.Length > 0)
                {
                    string str0 = this.filterRevit.Text.ToLower();
                    string str1 = elem.Name.ToLower();
                    // Because "space" is always checked, filter text such as "spa" keeps every
                    // space row.
                    string str2 = "space";
                    string str3 = (mark != null) ? mark.ToLower() : "";
                    if (!str1.Contains(str0) && !str2.Contains(str0) && !str3.Contains(str0))
                    {
                        addIt = false;
                    }
                }

                // create new listview item
                item = new ListViewItem(name);
                item.SubItems.Add(type);
                item.SubItems.Add(mark);
            }
            // The item is built even when filtered out, but it is added to the view only when it
            // passes.
            item.Tag = elemRevit;
            if (addIt)
            {
                this.listViewRevit.Items.Add(item);
            }
        }
        #endregion

        #region Link Button
        /// <summary>
        /// Link needs exactly one selected row in each source list; Unlink needs at least one
        /// linked row, and the linked view allows multiple selection, so several pairs can be
        /// unlinked at once.
        /// </summary>
        private void SetLinkUnlinkButtonStates()
        {
            ListView.SelectedListViewItemCollection hvacsItems = this.listViewHVACS.SelectedItems;
            ListView.SelectedListViewItemCollection revitItems = this.listViewRevit.SelectedItems;
            ListView.SelectedListViewItemCollection mappedItems = this.listViewMapped.SelectedItems;

            // set link button state
            bool enabled = (hvacsItems.Count == 1 && revitItems.Count == 1);
            btnLink.Enabled = enabled;

            // set unlink button state
            enabled = (mappedItems.Count > 0);
            btnUnlink.Enabled = enabled;
        }

        /// <summary>
        /// Clearing the linked selection means that selecting a source row always disables Unlink.
        /// </summary>
        private void listViewHVACS_Click(object sender, EventArgs e)
        {
            // clear mapped selections
            this.listViewMapped.SelectedItems.Clear();

            // update Link / Unlink buttons state
            SetLinkUnlinkButtonStates();
        }

        private void listViewRevit_Click(object sender, EventArgs e)
        {
            // clear mapped selections
            this.listViewMapped.SelectedItems.Clear();

            // update Link / Unlink buttons state
            SetLinkUnlinkButtonStates();
        }

        /// <summary>
        /// Clearing both source selections means that selecting a linked row always disables Link.
        /// </summary>
        private void listViewMapped_Click(object sender, EventArgs e)
        {
            // clear HVAC Solution selections
            this.listViewHVACS.SelectedItems.Clear();

            // clear Revit selections
            this.listViewRevit.SelectedItems.Clear();

            // update Link / Unlink buttons state
            SetLinkUnlinkButtonStates();
        }

        /// <summary>
        /// Sends one MapEquipment request carrying all four fields of the record and leaves the
        /// outcome in m_isMapEquipmentSuccessful. The flag is reset first, so a missing mapping, a
        /// null or empty response, or a response without MapEquipment all read as failure.
        /// </summary>
        private void SendMapEquipmentRequest(HVACSEquipment equipHVACS)
        {
            m_isMapEquipmentSuccessful = false;

            if (m_fileMapping == null)
            {
                return;
            }

            // build request
            StringWriter stringWriter = new StringWriter();
            XmlTextWriter xmlWriter = new XmlTextWriter(stringWriter);
            xmlWriter.WriteStartDocument();
            xmlWriter.WriteStartElement("RevitRequest");                        // start 'RevitRequest'
            xmlWriter.WriteStartElement("MapEquipment");                        // start 'MapEquipment'
            xmlWriter.WriteStartElement("Component");                           // start 'Component'
            xmlWriter.WriteElementString("EquipmentDesc", equipHVACS.EquipmentDesc);
            xmlWriter.WriteElementString("ID", equipHVACS.ID);
            xmlWriter.WriteElementString("HVACSUnique", equipHVACS.HVACSUnique);
            // Carries the link target: the element's UniqueId when linking, or the empty string
            // when unlinking.
            xmlWriter.WriteElementString("RevitUnique", equipHVACS.RevitUnique);
            xmlWriter.WriteEndElement();                                        // end 'Component'
            xmlWriter.WriteEndElement();                                        // end 'MapEquipment'
            xmlWriter.WriteEndElement();                                        // end 'RevitRequest'
            xmlWriter.Flush();
            xmlWriter.Close();
            stringWriter.Flush();

            // send request
            MemoryStream ms = m_fileMapping.SendRequest(stringWriter.ToString());
            stringWriter.Close();

            // parse results
            if (ms != null && ms.Length > 0)
            {
                XmlReader xmlReader = XmlReader.Create(ms);
                this.ParseXML(ref xmlReader);
            }
        }

        /// <summary>
        /// Writes the selected element's UniqueId into the selected record and sends it; only when
        /// the response reports success does the pair move into the linked list and out of both
        /// source lists and views.
        /// </summary>
        private void btnLink_Click(object sender, EventArgs e)
        {
            bool update = false;

            ListView.SelectedListViewItemCollection hvacsItems = this.listViewHVACS.SelectedItems;
            ListView.SelectedListViewItemCollection revitItems = this.listViewRevit.SelectedItems;

            if (hvacsItems.Count == 1 && revitItems.Count == 1)
            {
                HVACSEquipment hvacsEquip = hvacsItems[0].Tag as HVACSEquipment;
                RevitElement revitElem = revitItems[0].Tag as RevitElement;
                MappedEquipment equipMapped = new MappedEquipment(hvacsEquip, revitElem);

                // update equipment
                hvacsEquip.RevitUnique = revitElem.Element.UniqueId;

                // send message to link HVAC equipment with Revit element
                SendMapEquipmentRequest(hvacsEquip);
                if (m_isMapEquipmentSuccessful == true)
                {
                    // save new mapped equipment
                    m_MappedEquipment.Add(equipMapped);

                    // add new mapped equipment
                    this.AddMappedEquipmentListView(equipMapped);

                    // remove from equipment from main listviews
                    listViewHVACS.Items.Remove(hvacsItems[0]);
                    m_HVACSEquipment.Remove(hvacsEquip);
                    listViewRevit.Items.Remove(revitItems[0]);
                    m_RevitElement.Remove(revitElem);

                    update = true;
                }
            }

            // The rows are already removed, so this clears any remaining selection state before
            // the button states are recomputed.
            if (update == true)
            {
                // clear selections
                hvacsItems.Clear();
                revitItems.Clear();
            }

            SetLinkUnlinkButtonStates();
        }

        /// <summary>
        /// For each selected linked row, clears the record's RevitUnique and sends it; on success
        /// the record and element return to the source lists and views, and the row leaves the
        /// linked list. Returned rows pass through the current filters, so they can sit in the
        /// backing lists while hidden.
        /// </summary>
        private void btnUnlink_Click(object sender, EventArgs e)
        {
            ListView.SelectedListViewItemCollection mappedItems = this.listViewMapped.SelectedItems;

            bool update = false;

            foreach (ListViewItem item in mappedItems)
            {
                MappedEquipment equipMapped = item.Tag as MappedEquipment;
                HVACSEquipment hvacsEquip = equipMapped.HVACSEquipment;
                RevitElement revitElem = equipMapped.RevitElement;

                // clear equipment's remote unique to signal unlinking
                hvacsEquip.RevitUnique = "";

                // send message to unlink HVAC equipment and Revit element
                SendMapEquipmentRequest(hvacsEquip);
                if (m_isMapEquipmentSuccessful == true)
                {
                    // save equipment as unlinked
                    m_HVACSEquipment.Add(hvacsEquip);

                    AddHVACSEquipmentListView(hvacsEquip);

                    // save element as unlinked
                    m_RevitElement.Add(revitElem);

                    AddRevitElementListView(revitElem);

                    // remove from mapped listview
                    listViewMapped.Items.Remove(item);
                    m_MappedEquipment.Remove(equipMapped);

                    update = true;
                }
            }

            if (update == true)
            {
                // clear selections
                mappedItems.Clear();
            }

            SetLinkUnlinkButtonStates();
        }
        #endregion

        #region Mapped listview
        /// <summary>
        /// Rebuilds the linked view from m_MappedEquipment; no filter applies here.
        /// </summary>
        private void UpdateMappedEquipmentListView()
        {
            this.listViewMapped.Items.Clear();

            foreach (MappedEquipment equip in m_MappedEquipment)
            {
                this.AddMappedEquipmentListView(equip);
            }
        }

        /// <summary>
        /// Builds a five-column row: description and ID from the record, then the name, type and
        /// mark that the Revit view would show, choosing the equipment or space layout by the same
        /// family test.
        /// </summary>
        private void AddMappedEquipmentListView(MappedEquipment equipment)
        {
            // Revit element
            Element elem = equipment.RevitElement.Element;
            FamilyInstance famInst = elem as FamilyInstance;
            FamilySymbol famSym = (famInst != null) ? famInst.Symbol : null;
            Family fam = (famSym != null) ? famSym.Family : null;

            // create new listview item
            ListViewItem item = new ListViewItem(equipment.HVACSEquipment.EquipmentDesc);
            item.SubItems.Add(equipment.HVACSEquipment.ID);

            // check equipment type
            if (fam != null)
            {
                // equipment

                // get data
                Parameter param = famInst.get_Parameter(BuiltInParameter.DOOR_NUMBER);
                string mark = param.AsString();

                // complete the listview item
                item.SubItems.Add(fam.Name);
                item.SubItems.Add(famInst.Name);
                item.SubItems.Add(mark);
            }
            else
            {
                // space

                // get data
                Parameter param = elem.get_Parameter(BuiltInParameter.ROOM_NUMBER);
                string mark = param.AsString();
                string type = "Space";

                // complete the listview item
                item.SubItems.Add(elem.Name);
                item.SubItems.Add(type);
                item.SubItems.Add(mark);
            }
            item.Tag = equipment;

            this.listViewMapped.Items.Add(item);
        }

        /// <summary>
        /// A double-click acts as a click followed by Link; it links only when the Revit list
        /// already has exactly one selected row, because btnLink_Click checks both selections
        /// itself.
        /// </summary>
        private void listViewHVACS_DoubleClick(object sender, EventArgs e)
        {
            this.listViewHVACS_Click(sender, e);
            this.btnLink_Click(sender, e);
        }

        /// <summary>
        /// Same as the equipment double-click, seen from the Revit side.
        /// </summary>
        private void listViewRevit_DoubleClick(object sender, EventArgs e)
        {
            this.listViewRevit_Click(sender, e);
            this.btnLink_Click(sender, e);
        }

        /// <summary>
        /// A double-click selects the linked row and then unlinks every selected linked row.
        /// </summary>
        private void listViewMapped_DoubleClick(object sender, EventArgs e)
        {
            this.listViewMapped_Click(sender, e);
            this.btnUnlink_Click(sender, e);
        }

        /// <summary>
        /// The comparer is created on the first header click with the list's column count (2 here)
        /// and the clicked column; later clicks only change its sort column before sorting again.
        /// </summary>
        private void listViewHVACS_ColumnClick(object sender, ColumnClickEventArgs e)
        {
            MyListViewItemComparer lvwItemComparer = this.listViewHVACS.ListViewItemSorter as MyListViewItemComparer;
            if (lvwItemComparer == null)
            {
                lvwItemComparer = new MyListViewItemComparer(2, e.Column);
                this.listViewHVACS.ListViewItemSorter = lvwItemComparer;
            }
            else
            {
                lvwItemComparer.SetSortColumn(e.Column);
            }

            // sort the row
            this.listViewHVACS.Sort();
        }

        private void listViewRevit_ColumnClick(object sender, ColumnClickEventArgs e)
        {
            MyListViewItemComparer lvwItemComparer = this.listViewRevit.ListViewItemSorter as MyListViewItemComparer;
            if (lvwItemComparer == null)
            {
                // The Revit view has three columns: name, type and mark.
                lvwItemComparer = new MyListViewItemComparer(3, e.Column);
                this.listViewRevit.ListViewItemSorter = lvwItemComparer;
            }
            else
            {
                lvwItemComparer.SetSortColumn(e.Column);
            }

            // sort the row
            this.listViewRevit.Sort();
        }

        private void listViewMapped_ColumnClick(object sender, ColumnClickEventArgs e)
        {
            MyListViewItemComparer lvwItemComparer = this.listViewMapped.ListViewItemSorter as MyListViewItemComparer;
            if (lvwItemComparer == null)
            {
                // The linked view has five columns: description, ID, name, type and mark.
                lvwItemComparer = new MyListViewItemComparer(5, e.Column);
                this.listViewMapped.ListViewItemSorter = lvwItemComparer;
            }
            else
            {
                lvwItemComparer.SetSortColumn(e.Column);
            }

            // sort the row
            this.listViewMapped.Sort();
        }
        #endregion

        #region Filter
        /// <summary>
        /// Typing rebuilds the list with the new filter; the old rows are gone, so the selection is
        /// cleared and the Link state recomputed.
        /// </summary>
        private void filterHVACS_TextChanged(object sender, EventArgs e)
        {
            this.UpdateHVACSEquipmentListView();

            // clear HVAC Solution selections
            this.listViewHVACS.SelectedItems.Clear();

            // set link button state
            this.SetLinkUnlinkButtonStates();
        }

        /// <summary>
        /// Same as the equipment filter, rebuilding the Revit view.
        /// </summary>
        private void filterRevit_TextChanged(object sender, EventArgs e)
        {
            this.UpdateRevitElementListView();

            // clear Revit selections
            this.listViewRevit.SelectedItems.Clear();

            // set link button state
            this.SetLinkUnlinkButtonStates();
        }
        #endregion
    }
}
