/*
 * Fetches equipment values from the external program over the file-mapping connection, writes them
 * into Revit parameters, and lets the dialog's result decide whether they stay. The constructor
 * does all the work before the form is shown. GetTransferData sends a TransferData request and
 * fills m_Components from the reply. A transaction is then started, and WriteTransferData matches
 * each component to an element by UniqueId, sets the parameters and adds one list row per value.
 * The transaction stays open while the dialog is up, and OnFormClosed commits or rolls it back, so
 * any parameter bindings made along the way share the values' fate.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using System.Xml;
using System.Windows.Forms;

namespace PeldaLio
{
    /// <summary>
    /// Asks HVAC Solution for the design data of its mapped equipment and writes each value into
    /// the shared parameter of the mapped Revit element, in one transaction that OK commits and
    /// Cancel rolls back. An element that lacks the parameters gets those of the shared-parameter
    /// file bound to its category first.
    /// </summary>
    public partial class TransferDataForm : System.Windows.Forms.Form
    {
        #region Private Classes
        /// <summary>
        /// One mapped component of the reply with its values, each keyed by its data type code.
        /// </summary>
        private class HVACSComponent
        {
            /// <summary>
            /// WriteTransferData compares RevitUnique with Element.UniqueId to find the target
            /// element; ID only fills the first list column.
            /// </summary>
            public string ID = "";
            public string HVACSUnique = "";
            public string RevitUnique = "";
            /// <summary>
            /// A list rather than a dictionary, so order and repeats are kept: a code sent twice is
            /// written twice, and the later value is the one left in the parameter.
            /// </summary>
            public List<KeyValuePair<uint, string>> Values = new List<KeyValuePair<uint, string>>();
        }
        #endregion

        #region Private Fields
        private UIApplication m_uiApp;
        private UIDocument m_uiDoc;
        private FileMappingHVACS m_fileMapping;
        /// <summary>
        /// Started in the constructor and finished only in OnFormClosed, so it spans the whole time
        /// the dialog is shown.
        /// </summary>
        private Transaction m_Transaction;
        private List<HVACSComponent> m_Components = new List<HVACSComponent>();

        private System.Windows.Forms.ListView listViewTransferred;
        private System.Windows.Forms.ColumnHeader colID;
        private System.Windows.Forms.ColumnHeader colRevitName;
        private System.Windows.Forms.ColumnHeader colParameter;
        private System.Windows.Forms.ColumnHeader colValue;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
        #endregion

        /// <summary>
        /// OK and Cancel carry DialogResult values, so clicking either one closes the modal dialog
        /// with that result, which OnFormClosed then reads.
        /// </summary>
        private void InitializeComponent()
        {
            this.listViewTransferred = new System.Windows.Forms.ListView();
            this.colID = new System.Windows.Forms.ColumnHeader();
            this.colRevitName = new System.Windows.Forms.ColumnHeader();
            this.colParameter = new System.Windows.Forms.ColumnHeader();
            this.colValue = new System.Windows.Forms.ColumnHeader();
            this.label1 = new System.Windows.Forms.Label();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            //
            // label1
            //
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 9);
            this.label1.Name = "label1";
            this.label1.Text = "Data transferred from HVAC Solution";
            //
            // listViewTransferred
            //
            this.listViewTransferred.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colID,
            this.colRevitName,
            this.colParameter,
            this.colValue});
            this.listViewTransferred.FullRowSelect = true;
            this.listViewTransferred.Location = new System.Drawing.Point(12, 28);
            this.listViewTransferred.Name = "listViewTransferred";
            this.listViewTransferred.Size = new System.Drawing.Size(640, 300);
            this.listViewTransferred.View = System.Windows.Forms.View.Details;
            this.colID.Text = "ID";
            this.colID.Width = 100;
            this.colRevitName.Text = "Revit element";
            this.colRevitName.Width = 160;
            this.colParameter.Text = "Parameter";
            this.colParameter.Width = 220;
            this.colValue.Text = "Value";
            this.colValue.Width = 140;
            //
            // btnOK
            //
            this.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.btnOK.Location = new System.Drawing.Point(496, 338);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(75, 23);
            this.btnOK.Text = "OK";
            //
            // btnCancel
            //
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(577, 338);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 23);
            this.btnCancel.Text = "Cancel";
            //
            // TransferDataForm
            //
            this.AcceptButton = this.btnOK;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(664, 373);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.listViewTransferred);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.btnCancel);
            this.Name = "TransferDataForm";
            this.Text = "Transfer Data to Revit";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// Connects to the external program, asks for the data and writes it inside a transaction
        /// that stays open while the dialog shows what was written.
        /// </summary>
        public TransferDataForm(UIApplication uiApp)
        {
            m_uiApp = uiApp;
            m_uiDoc = uiApp.ActiveUIDocument;

            // create FileMappingHVACS object
            m_fileMapping = new FileMappingHVACS();
            // A failure is only reported in a message box; construction goes on with the request
            // below.
            if (m_fileMapping.Create() == false)
            {
                MessageBox.Show("Unable to create HVAC Solution connection", "Revit");
            }

            // Has to come before WriteTransferData, which adds rows to listViewTransferred; the
            // list view does not exist until this call.
            InitializeComponent();

            GetTransferData();

            m_Transaction = new Transaction(m_uiDoc.Document, "HVAC Solution - Transfer Data");
            // If the transaction does not start, nothing is written, and OnFormClosed, which sees
            // a status other than Started, leaves the document untouched.
            if (m_Transaction.Start() == TransactionStatus.Started)
            {
                WriteTransferData();
            }
        }

        /// <summary>
        /// Callers are expected to call this when they are done with the form, to release the
        /// connection.
        /// </summary>
        public void CloseFileMapping()
        {
            m_fileMapping.Close();
        }

        /// <summary>
        /// OK keeps what was written; any other way of closing rolls it back.
        /// </summary>
        protected override void OnFormClosed(FormClosedEventArgs e)
        {
            if (m_Transaction.Status == TransactionStatus.Started)
            {
                // Only OK commits. Cancel, Escape (through CancelButton) and the title-bar close
                // all leave a DialogResult other than OK, so the values and any bindings added by
                // BindSharedParameters are rolled back.
                if (this.DialogResult == DialogResult.OK)
                    m_Transaction.Commit();
                else
                    m_Transaction.RollBack();
            }
            base.OnFormClosed(e);
        }

        #region Private Methods

        /// <summary>
        /// Replaces m_Components with the mapped equipment and values of a TransferData reply.
        /// </summary>
        private void GetTransferData()
        {
            // Cleared first, so an empty or null reply leaves no components and nothing is
            // written.
            m_Components.Clear();

            // build request
            StringWriter stringWriter = new StringWriter();
            XmlTextWriter xmlWriter = new XmlTextWriter(stringWriter);
            xmlWriter.WriteStartDocument();
            xmlWriter.WriteStartElement("RevitRequest");            // start 'RevitRequest'
            xmlWriter.WriteStartElement("TransferData");            // start 'TransferData'
            xmlWriter.WriteEndElement();                            // end 'TransferData'
            xmlWriter.WriteEndElement();                            // end 'RevitRequest'
            xmlWriter.Flush();
            xmlWriter.Close();
            stringWriter.Flush();

            // send request
            MemoryStream ms = m_fileMapping.SendRequest(stringWriter.ToString());
            stringWriter.Close();

            // parse results: HVACSResponse / TransferData / Components / Component
            if (ms != null && ms.Length > 0)
            {
                XmlReader xmlReader = XmlReader.Create(ms);
                // Finds each Component in document order at any depth; the path in the comment
                // above is the expected layout and is not enforced.
                while (xmlReader.ReadToFollowing("Component"))
                {
                    // ReadSubtree confines parsing to this Component. Once ParseXML_Component has
                    // read it to the end, the outer reader sits on the Component's end tag, and
                    // the next search carries on from there.
                    m_Components.Add(ParseXML_Component(xmlReader.ReadSubtree()));
                }
            }
        }

        /// <summary>
        /// Reads ID, HVACSUnique, RevitUnique and each Data/Value with its code attribute.
        /// </summary>
        private HVACSComponent ParseXML_Component(XmlReader xmlReader)
        {
            HVACSComponent component = new HVACSComponent();
            while (xmlReader.Read())
            {
                if (xmlReader.NodeType != XmlNodeType.Element)
                    continue;
                // Names match wherever they occur inside the Component: a nested ID or RevitUnique
                // overwrites an earlier one, and other elements such as Data are stepped into
                // rather than skipped.
                switch (xmlReader.Name)
                {
                    case "ID":
                        component.ID = xmlReader.ReadElementContentAsString();
                        break;
                    case "HVACSUnique":
                        component.HVACSUnique = xmlReader.ReadElementContentAsString();
                        break;
                    case "RevitUnique":
                        component.RevitUnique = xmlReader.ReadElementContentAsString();
                        break;
                    case "Value":
                        // A Value with no code attribute, or with a negative or non-integer code,
                        // makes uint.Parse throw out of the constructor. The attribute is read
                        // first because the read below moves the reader past the start tag.
                        uint code = uint.Parse(xmlReader.GetAttribute("code"), CultureInfo.InvariantCulture);
                        component.Values.Add(new KeyValuePair<uint, string>(code, xmlReader.ReadElementContentAsString()));
                        break;
                }
            }
            return component;
        }

        /// <summary>
        /// Writes each value into the mapped element's parameter with the code's GUID, and lists
        /// it. Components whose element is not in the model are skipped.
        /// </summary>
        private void WriteTransferData()
        {
            IList<Element> elements = MySharedRevit.GetRevitElements(m_uiDoc, null);
            foreach (HVACSComponent component in m_Components)
            {
                Element elem = elements.FirstOrDefault(e => e.UniqueId == component.RevitUnique);
                if (elem == null)
                    continue;

                foreach (KeyValuePair<uint, string> value in component.Values)
                {
                    Guid guid = RevitDataTypes.GetGuid(value.Key);
                    Parameter param = elem.get_Parameter(guid);
                    // Binding is tried once for each missing parameter, then the lookup is
                    // repeated. If the parameter is still absent, that value is written nowhere
                    // and gets no list row.
                    if (param == null)
                    {
                        BindSharedParameters(elem.Category);
                        param = elem.get_Parameter(guid);
                    }
                    if (param == null)
                        continue;

                    // The text is converted to the storage type with the invariant culture: "2.5"
                    // sets 2.5 on a Double and "12" sets 12 on an Integer, but "12.5" on an
                    // Integer throws FormatException. Other storage types get the text unchanged.
                    switch (param.StorageType)
                    {
                        case StorageType.Double:
                            param.Set(double.Parse(value.Value, CultureInfo.InvariantCulture));
                            break;
                        case StorageType.Integer:
                            param.Set(int.Parse(value.Value, CultureInfo.InvariantCulture));
                            break;
                        default:
                            param.Set(value.Value);
                            break;
                    }

                    // The row shows the value as received, not as converted.
                    ListViewItem item = new ListViewItem(component.ID);
                    item.SubItems.Add(elem.Name);
                    item.SubItems.Add(param.Definition.Name);
                    item.SubItems.Add(value.Value);
                    this.listViewTransferred.Items.Add(item);
                }
            }
        }

        /// <summary>
        /// Binds every definition of the add-in's shared-parameter file to the category.
        /// </summary>
        private void BindSharedParameters(Category category)
        {
            Autodesk.Revit.ApplicationServices.Application app = m_uiApp.Application;
            // The file is located from the add-in assembly's path; if there is no file or the
            // element has no category, nothing is bound.
            DefinitionFile sharedParamsFile = MySharedRevit.GetSharedParametersDefinitionFile(app, GetType().Assembly.Location);
            if (sharedParamsFile == null || category == null)
                return;

            // An instance binding on a one-category set attaches each definition to every element
            // of that category, not only to this element.
            CategorySet categories = app.Create.NewCategorySet();
            categories.Insert(category);
            InstanceBinding binding = app.Create.NewInstanceBinding(categories);
            foreach (DefinitionGroup dGroup in sharedParamsFile.Groups)
            {
                foreach (Definition dDef in dGroup.Definitions)
                {
                    // Runs inside the constructor's open transaction, so the bindings are
                    // committed or rolled back together with the written values.
                    m_uiDoc.Document.ParameterBindings.Insert(dDef, binding);
                }
            }
        }
        #endregion
    }
}
