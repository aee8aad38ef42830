/*
 * Runs as a Revit external command that opens a report dialog. The dialog's constructor, inside
 * one manual transaction, matches the model's schedules against the definitions in
 * RevitDataTypes.s_HVACSSchedules. It deletes outdated schedules and current ones that no element
 * still asks for. For each definition marked "Yes" on a data-provider element, it finds or creates
 * a matching schedule and adds hidden marker fields, a filter and columns built by AddFields.
 * Existing schedules are recognised only by the layout of their first three fields and first
 * filter. Each name is recorded as removed, added or unmodified and shown in list views
 * afterwards.
 */
using System.Windows.Forms;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using LanviVia;
using System;
using System.Collections.Generic;

namespace PeldaLio
{
    /// <summary>
    /// Implements the Revit add-in interface IExternalCommand
    /// </summary>
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class CreateSchedules : IExternalCommand
    {
        /// <summary>
        /// Implement this method as an external command for Revit.
        /// </summary>
        /// <param name="cmdData">An object that is passed to the external application 
        /// which contains data related to the command, 
        /// such as the application object and active view.</param>
        /// <param name="msg">A message that can be set by the external application 
        /// which will be displayed if a failure or cancellation is returned by 
        /// the external command.</param>
        /// <param name="elemSet">A set of elements to which the external application 
        /// can add elements that are to be highlighted in case of failure or cancellation.</param>
        /// <returns>Return the status of the external command. 
        /// A result of Succeeded means that the API external method functioned as expected. 
        /// Cancelled can be used to signify that the user cancelled the external operation 
        /// at some point. Failure should be returned if the application is unable to proceed with
        /// the operation.</returns>
         public Result Execute(ExternalCommandData cmdData, ref string msg, ElementSet elemSet)
        {
            UIApplication uiApp = cmdData.Application;

            try
            {
                // The form's constructor does all of the schedule work, including committing or
                // rolling back its own transaction, before ShowDialog is reached. The dialog only
                // reports the outcome until it is dismissed with its Close button.
                CreateSchedulesForm dlg = new CreateSchedulesForm(uiApp);
                dlg.StartPosition = FormStartPosition.CenterParent;
                dlg.ShowDialog();

                // The form catches and reports errors inside the schedule transaction itself, so
                // this path returns Succeeded even when those changes were rolled back.
                return Result.Succeeded;
            }
            catch (Exception ex)
            {
                // Reached only when something outside the form's own handler throws, for example
                // InitializeComponent. The full exception text goes both into msg and into a
                // dialog.
                msg = ex.ToString();
                TaskDialog.Show("Error", msg);
            }
            
            return Result.Failed;
        }
    }

    public partial class CreateSchedulesForm : Form
    {
        /// <summary>
        /// Holds one schedule name for the report lists. It is attached as the Tag of each list
        /// view item, and its name cannot change after construction.
        /// </summary>
        class ScheduleData
        {
            string m_ScheduleName;

            public ScheduleData(string strScheduleName)
            {
                m_ScheduleName = strScheduleName;
            }

            public string ScheduleName
            {
                get { return m_ScheduleName; }
            }
        }

        private UIApplication m_uiApp = null;
        private UIDocument m_uiDoc = null;

        /// <summary>
        /// Report lists filled during the constructor: schedules deleted, schedules newly
        /// populated, and existing schedules left as they were. They are copied into the matching
        /// list views after the transaction ends.
        /// </summary>
        private List<ScheduleData> m_Removed = null;
        private List<ScheduleData> m_Added = null;
        private List<ScheduleData> m_Unmodified = null;

        /// <summary>
        /// Column headings of the shared parameters used as hidden marker fields. The IsMySchedule_
        /// methods compare field headings against these strings, so they are filled at the start of
        /// the transaction before any schedule is examined.
        /// </summary>
        string m_strDataProviderName;
        string m_strUseBothUnitsOfMeasure;
        string m_strEquipmentDesc_OldSchedule;

        public CreateSchedulesForm(UIApplication uiApp)
        {
            m_Removed = new List<ScheduleData>();
            m_Added = new List<ScheduleData>();
            m_Unmodified = new List<ScheduleData>();

            m_uiApp = uiApp;
            m_uiDoc = uiApp.ActiveUIDocument;

            InitializeComponent();

            // create a transaction for the schedule changes
            using (Transaction t = new Transaction(uiApp.ActiveUIDocument.Document, "HVAC Solution - Create Schedules"))
            {
                // If the transaction does not start, no schedules are touched and the list views
                // stay empty.
                if (t.Start() == TransactionStatus.Started)
                {
                    try
                    {
                        m_strDataProviderName = MySharedRevit.GetSharedParameterName(
                            m_uiApp.Application, GetType().Assembly.Location,
                            (uint)RevitDataTypes.RevitSP_HVACS.RDT_DataProvider);
                        m_strUseBothUnitsOfMeasure = MySharedRevit.GetSharedParameterName(
                            m_uiApp.Application, GetType().Assembly.Location,
                            (uint)RevitDataTypes.RevitSP_HVACS.RDT_UseBothUnitsOfMeasure);
                        m_strEquipmentDesc_OldSchedule = MySharedRevit.GetSharedParameterName(
                            m_uiApp.Application, GetType().Assembly.Location,
                            (uint)RevitDataTypes.RevitSP_HVACS.RDT_EquipmentDescription_OldSchedule);

                        // True only when the project information parameter reads exactly "Yes". It
                        // makes the constructor also build a secondary schedule for each
                        // definition, and it lets existing secondary schedules be deleted when
                        // unused.
                        bool bUseDefault = false;

                        // get the project information to find out if default schedules are enabled
                        Element projInfo = MySharedRevit.GetProjectInformation(m_uiDoc.Document);
                        if (projInfo != null)
                        {
                            Parameter defaultSchedulesParam = projInfo.get_Parameter(
                                RevitDataTypes.GetGuid((uint)RevitDataTypes.RevitSP_HVACS.RDT_UseDefaultSchedules));
                            if (defaultSchedulesParam != null && defaultSchedulesParam.AsString() == "Yes")
                            {
                                bUseDefault = true;
                            }
                        }

                        // get all of the HVAC Solution elements (we will use this to filter the schedules that need to be created)
                        IList<Element> eList = MySharedRevit.GetRevitElements(m_uiDoc, null);

                        // get list of schedules
                        ElementClassFilter filterViewSchedule = new ElementClassFilter(typeof(ViewSchedule));
                        // The same collector is reused further down to search for existing
                        // schedules before creating new ones.
                        FilteredElementCollector scheduleCollector = new FilteredElementCollector(uiApp.ActiveUIDocument.Document);

                        // delete the old HVACS schedules
                        foreach (Element e in scheduleCollector.WherePasses(filterViewSchedule).WhereElementIsNotElementType().ToElements())
                        {
                            // The two old-version checks are mutually exclusive for one view: the
                            // primary variant needs field 2 not to be the hidden units field, and
                            // the secondary one needs it to be. A match in either is deleted
                            // whatever the elements say, and only the report name carries the
                            // "(Old Version)" suffix.
                            ViewSchedule view = e as ViewSchedule;
                            if (view != null)
                            {
                                bool bOldVersion_Primary = IsMySchedule_OldVersion(view, false);
                                bool bOldVersion_Secondary = IsMySchedule_OldVersion(view, true);

                                if (bOldVersion_Primary || bOldVersion_Secondary)
                                {
                                    m_Removed.Add(new ScheduleData(view.Name + " (Old Version)"));
                                    uiApp.ActiveUIDocument.Document.Delete(view.Id);
                                }
                                else
                                {
                                    // Current schedules of any definition are matched here. The
                                    // recognizer accepts any hidden field at index 1, and that
                                    // field's heading is taken below as the name of the enable
                                    // parameter to look up on elements.
                                    bool bCurrent_Primary = IsMySchedule_CurrentAny(view, false);
                                    bool bCurrent_Secondary = IsMySchedule_CurrentAny(view, true);

                                    if (bCurrent_Primary || bCurrent_Secondary)
                                    {
                                        // The recognizers return true only with at least three
                                        // fields, so index 1 exists here.
                                        string strScheduleIDName = view.Definition.GetField(1).ColumnHeading;
                                        // A primary schedule is always checked for removal. A
                                        // secondary one is checked only when defaults are enabled;
                                        // otherwise it is left in place and not reported.
                                        if (bCurrent_Primary || bUseDefault)
                                        {
                                            bool bRemove = true;
                                            // The schedule is kept as soon as one element has a
                                            // parameter with that name whose value is "Yes".
                                            // Elements without it, or whose lookup throws, do not
                                            // count, and with no elements at all the schedule is
                                            // deleted.
                                            foreach (Element ei in eList)
                                            {
                                                try
                                                {
                                                    Parameter p = ei.LookupParameter(strScheduleIDName);
                                                    if (p != null)
                                                    {
                                                        if (p.AsString() == "Yes")
                                                            bRemove = false;
                                                    }
                                                }
                                                catch
                                                {
 
                                                }
                                                if (!bRemove)
                                                    break;
                                            }
                                            if (bRemove)
                                            {
                                                m_Removed.Add(new ScheduleData(view.Name));
                                                uiApp.ActiveUIDocument.Document.Delete(view.Id);
                                            }
                                        }
                                    }
                                }
                            }
                        }

                        // Schedule IDs already handled during this run, so each definition is
                        // found or built once even when many elements enable it. The first
                        // qualifying element decides the category and the parameter Ids used.
                        List<uint> ScheduleIDsCreated = new List<uint>();
                        foreach (Element e in eList)
                        {
                            Parameter dataProviderParam = e.get_Parameter(RevitDataTypes.GetGuid((uint)RevitDataTypes.RevitSP_HVACS.RDT_DataProvider));
                            // Only elements whose data-provider parameter holds that exact text
                            // and which also carry the units parameter produce schedules. The
                            // units parameter's Id is needed for the secondary layout.
                            if (dataProviderParam != null && dataProviderParam.AsString() == "HVAC Solution")
                            {
                                Parameter useBothUnitsParam = e.get_Parameter(RevitDataTypes.GetGuid((uint)RevitDataTypes.RevitSP_HVACS.RDT_UseBothUnitsOfMeasure));
                                if (useBothUnitsParam != null)
                                {
                                    foreach (RevitDataTypes.MySchedule ms in RevitDataTypes.s_HVACSSchedules)
                                    {
                                        // have we already successfully created a schedule for this ScheduleID?
                                        bool bAlreadyCreated = false;
                                        foreach (uint uiCreatedID in ScheduleIDsCreated)
                                        {
                                            if (uiCreatedID == ms.ScheduleID)
                                            {
                                                bAlreadyCreated = true;
                                                break;
                                            }
                                        }
                                        if (bAlreadyCreated)
                                            continue;

                                        // The definition's ScheduleID is also the GUID key of the
                                        // element's enable parameter, so a value of "Yes" means
                                        // this element wants that schedule.
                                        Parameter scheduleIDParam = e.get_Parameter(RevitDataTypes.GetGuid(ms.ScheduleID));
                                        if (scheduleIDParam != null && scheduleIDParam.AsString() == "Yes")
                                        {
                                            string strScheduleIDName = MySharedRevit.GetSharedParameterName(m_uiApp.Application,
                                                GetType().Assembly.Location, ms.ScheduleID);

                                            // create a primary unit schedule, and maybe a secondary
                                            bool bSecondary = false;
                                            // Runs once for the primary schedule, and again with
                                            // bSecondary set when defaults are enabled. With
                                            // bUseDefault false, the break below fires after the
                                            // first pass; with it true, the first pass sets
                                            // bSecondary and the second pass breaks.
                                            while (true)
                                            {
                                                string strTitle = bSecondary ? ms.Title_Secondary : ms.Title;

                                                // see if the schedule exists
                                                ViewSchedule view = null;
                                                ElementClassFilter filterViewSchedule3 = new ElementClassFilter(typeof(ViewSchedule));

                                                // Looks for an existing schedule of this definition,
                                                // either by exact title or by the marker layout with
                                                // field 1 headed by this schedule-ID name.
                                                foreach (Element e2 in scheduleCollector.WherePasses(filterViewSchedule3).WhereElementIsNotElementType().ToElements())
                                                {
                                                    ViewSchedule viewtemp = e2 as ViewSchedule;
                                                    if (viewtemp != null)
                                                    {
                                                        if (IsMySchedule_CurrentSpecific(viewtemp, bSecondary, strScheduleIDName, strTitle))
                                                        {
                                                            view = viewtemp;
                                                            break;
                                                        }
                                                    }
                                                }

                                                // if we couldn't find it, then create it
                                                if (view == null)
                                                {
                                                    // create schedule for the proper category
                                                    view = ViewSchedule.CreateSchedule(uiApp.ActiveUIDocument.Document, e.Category.Id);
                                                    // A new schedule is created for the category of the
                                                    // element that enabled it and is given the title for
                                                    // the current pass. It has no fields or filters, so
                                                    // the branch below populates it.
                                                    view.Name = strTitle;
                                                }

                                                if (view != null)
                                                {
                                                    // The ID is recorded on every pass, so it may be
                                                    // listed twice after a secondary pass; only
                                                    // membership is tested.
                                                    ScheduleIDsCreated.Add(ms.ScheduleID);

                                                    ScheduleDefinition definition = view.Definition;
                                                    // A schedule lacking fields or filters is treated as
                                                    // new and built up. One that already has both is
                                                    // left unchanged and reported as unmodified.
                                                    if (definition.GetFieldCount() == 0 || definition.GetFilterCount() == 0)
                                                    {
                                                        // Field order is the marker layout the recognizers
                                                        // read: index 0 is the hidden data-provider field,
                                                        // index 1 the hidden enable field, and index 2 the
                                                        // hidden units field on secondary schedules only.
                                                        // Adding content fields before these would stop the
                                                        // schedule being recognised on the next run.
                                                        view.Name = strTitle;

                                                        // add the data provider parameter
                                                        ScheduleField dpField = definition.AddField(ScheduleFieldType.Instance, dataProviderParam.Id);
                                                        dpField.IsHidden = true;

                                                        // add the schedule enabled parameter
                                                        ScheduleField bedeField = definition.AddField(ScheduleFieldType.Instance, scheduleIDParam.Id);
                                                        bedeField.IsHidden = true;

                                                        if (bSecondary)
                                                        {
                                                            // how many units (English & Metric), 2 is both
                                                            ScheduleField usFiled = definition.AddField(ScheduleFieldType.Instance, useBothUnitsParam.Id);
                                                            usFiled.IsHidden = true;
                                                        }
                                                        // Rows appear only for elements whose enable
                                                        // parameter is "Yes". The recognizers also require
                                                        // the first filter to reference the field at index
                                                        // 1, which this filter does.
                                                        definition.AddFilter(new ScheduleFilter(bedeField.FieldId, ScheduleFilterType.Equal, "Yes"));

                                                        List<ScheduleField> fieldList = new List<ScheduleField>();
                                                        int iColumn = 0;
                                                        // iColumn counts only the content columns that
                                                        // AddFields adds, starting from 0, and AddFields
                                                        // uses it to place group headers.
                                                        AddFields(view, e, bSecondary, fieldList, ms.Entries, ref iColumn);

                                                        // how we are sorted, when a column was added
                                                        if (fieldList.Count > 0)
                                                        {
                                                            // Rows are sorted by the first content field. When
                                                            // no entry matched a parameter on the element, the
                                                            // schedule gets no sort field.
                                                            definition.AddSortGroupField(new ScheduleSortGroupField(fieldList[0].FieldId));
                                                        }

                                                        m_Added.Add(new ScheduleData(view.Name));
                                                    }
                                                    else
                                                    {
                                                        // see if we've added it already
                                                        bool bFound = false;
                                                        // A schedule reached again under the same name, for
                                                        // example when titles coincide, is reported only
                                                        // once, and in the added list if it was built in
                                                        // this run.
                                                        foreach (ScheduleData sd in m_Added)
                                                        {
                                                            if (sd.ScheduleName == view.Name)
                                                            {
                                                                bFound = true;
                                                                break;
                                                            }
                                                        }
                                                        if (bFound == false)
                                                        {
                                                            // see if we've listed it as unmodified already
                                                            bool bFound2 = false;
                                                            foreach (ScheduleData sd in m_Unmodified)
                                                            {
                                                                if (sd.ScheduleName == view.Name)
                                                                {
                                                                    bFound2 = true;
                                                                    break;
                                                                }
                                                            }
                                                            if (bFound2 == false)
                                                            {
                                                                m_Unmodified.Add(new ScheduleData(view.Name));
                                                            }
                                                        }
                                                    }
                                                }

                                                if (!bUseDefault || bSecondary)
                                                    break;

                                                bSecondary = true;
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        // Commits the deletions and creations together. Any exception before this
                        // point, including from Delete or CreateSchedule, lands in the catch and
                        // undoes all of them.
                        t.Commit();
                    }
                    catch
                    {
                        // something went wrong, cancel this transaction
                        t.RollBack();

                        // The report lists keep whatever names were recorded before the failure,
                        // even though the rollback undid those changes.
                        System.Windows.Forms.MessageBox.Show("Unable to create all HVAC Solution schedules", "Revit");
                    }

                    // Runs after either commit or rollback and fills the three list views from the
                    // report lists. The designer sets each list to sort ascending, so items appear
                    // in name order rather than processing order.
                    UpdateRemovedListView();
                    UpdateAddedListView();
                    UpdateUnmodifiedListView();
                }
            }
        }

        /// <summary>
        /// Appends one schedule column per entry whose parameter exists on the element, descending
        /// into groups and joining their columns under a shared header. fieldList collects every
        /// added field in order, and iColumn counts them across the recursion so that group ranges
        /// match the columns actually added.
        /// </summary>
        void AddFields(ViewSchedule viewSchedule, Element element, bool bSecondary, List<ScheduleField> fieldList, List<RevitDataTypes.MyScheduleEntry> entries, ref int iColumn)
        {
            ScheduleDefinition definition = viewSchedule.Definition;
            foreach (RevitDataTypes.MyScheduleEntry mse in entries)
            {
                RevitDataTypes.MyScheduleField msField = mse as RevitDataTypes.MyScheduleField;
                RevitDataTypes.MyScheduleFieldGroup msFieldGroup = mse as RevitDataTypes.MyScheduleFieldGroup;
                // An exception from one entry, including from GroupHeaders, is swallowed so the
                // remaining entries are still added. Fields already added for that entry stay in
                // the schedule.
                try
                {
                    if (msField != null)
                    {
                        // Each entry names two parameter keys, and the secondary schedule uses the
                        // secondary one. An element lacking that parameter gets no column, and
                        // iColumn is not advanced.
                        Parameter parameter = element.get_Parameter(RevitDataTypes.GetGuid(
                            (uint)(bSecondary ? msField.RDT_Secondary : msField.RDT)));
                        if (parameter != null)
                        {
                            ScheduleField field = definition.AddField(ScheduleFieldType.Instance, parameter.Id);
                            field.ColumnHeading = msField.ColumnHeading;
                            field.HorizontalAlignment = ScheduleHorizontalAlignment.Center;
                            field.GridColumnWidth = msField.GridColumnWidth;
                            // Divides the entry width by 12, so an entry width of 18 becomes 1.5.
                            field.SheetColumnWidth = (double)msField.SheetColumnWidth / 12; // it wants feet, so convert inches to feet
                            fieldList.Add(field);
                            iColumn++;
                        }
                    }
                    else if (msFieldGroup != null)
                    {
                        // we got a heading and we want to group headers
                        int topColumn = iColumn;
                        // topColumn is the first column the group will add, and after the
                        // recursion the group spans topColumn through iColumn - 1 in header row 0.
                        // For example, with 3 columns before the group and 2 added inside it, the
                        // header covers columns 3 and 4.
                        AddFields(viewSchedule, element, bSecondary, fieldList, msFieldGroup.Entries, ref iColumn);
                        viewSchedule.GroupHeaders(0, topColumn, 0, iColumn - 1, msFieldGroup.Heading);
                    }
                }
                catch
                {
                }
            }
        }

        /// <summary>
        /// Recognises a schedule in the old marker layout. It needs at least three fields: field 0
        /// hidden and headed with the data-provider name, and field 1 hidden and headed with the
        /// old equipment-description name. The first filter must also be on field 1, and
        /// wantSecondary selects whether field 2 must be the hidden units field or must not be.
        /// </summary>
        bool IsMySchedule_OldVersion(ViewSchedule view, bool wantSecondary)
        {
            ScheduleDefinition definition = view.Definition;

            // are the fields set right for the old version?
            bool bFieldsLookRight = false;

            ScheduleField DataProviderSF = null;
            ScheduleField EquipmentDescSF = null;
            ScheduleField UseBothUnitsOfMeasureSF = null;

            if (definition.GetFieldCount() >= 3)
            {
                DataProviderSF = definition.GetField(0);
                EquipmentDescSF = definition.GetField(1);
                UseBothUnitsOfMeasureSF = definition.GetField(2);
            }

            if (DataProviderSF != null && DataProviderSF.IsHidden && (DataProviderSF.ColumnHeading == m_strDataProviderName))
            {
                if (EquipmentDescSF != null && EquipmentDescSF.IsHidden && (EquipmentDescSF.ColumnHeading == m_strEquipmentDesc_OldSchedule))
                {
                    if (UseBothUnitsOfMeasureSF != null && UseBothUnitsOfMeasureSF.IsHidden && (UseBothUnitsOfMeasureSF.ColumnHeading == m_strUseBothUnitsOfMeasure))
                    {
                        // With wantSecondary false, a matching units field at index 2 rejects the
                        // view; with it true, a missing one does. A view therefore matches at most
                        // one of the two calls.
                        if (wantSecondary)
                            bFieldsLookRight = true;
                    }
                    else if (!wantSecondary)
                        bFieldsLookRight = true;
                }
            }

            bool bFilterLooksRight = false;
            if (bFieldsLookRight)
            {
                ScheduleFilter assemblyFilter = null;
                if (definition.GetFilterCount() >= 1)
                    assemblyFilter = definition.GetFilter(0);

                if (assemblyFilter != null)
                {
                    ScheduleFieldId filterFieldId = assemblyFilter.FieldId;
                    // The first filter must test the field at index 1, the marker field, for the
                    // layout to count.
                    if (definition.GetFieldIndex(filterFieldId) == 1)
                    {
                        bFilterLooksRight = true;
                    }
                }
            }

            // true if both is true
            return bFieldsLookRight & bFilterLooksRight;
        }

        /// <summary>
        /// Uses the same layout test as IsMySchedule_OldVersion, except that field 1 only has to be
        /// hidden, with any heading, so it matches a current schedule of any definition.
        /// </summary>
        bool IsMySchedule_CurrentAny(ViewSchedule view, bool wantSecondary)
        {
            ScheduleDefinition definition = view.Definition;

            // are the fields set right for an "any" version?
            bool bFieldsLookRight = false;

            ScheduleField DataProviderSF = null;
            ScheduleField BEDE = null;
            ScheduleField UseBothUnitsOfMeasureSF = null;

            if (definition.GetFieldCount() >= 3)
            {
                DataProviderSF = definition.GetField(0);
                BEDE = definition.GetField(1);
                UseBothUnitsOfMeasureSF = definition.GetField(2);
            }

            if (DataProviderSF != null && DataProviderSF.IsHidden && (DataProviderSF.ColumnHeading == m_strDataProviderName))
            {
                // we are not checking the specific schedule BEDE but this is a HVACS schedule
                if (BEDE != null && BEDE.IsHidden)
                {
                    if (UseBothUnitsOfMeasureSF != null && UseBothUnitsOfMeasureSF.IsHidden && (UseBothUnitsOfMeasureSF.ColumnHeading == m_strUseBothUnitsOfMeasure))
                    {
                        if (wantSecondary)
                            bFieldsLookRight = true;
                    }
                    else if (!wantSecondary)
                        bFieldsLookRight = true;
                }
            }

            bool bFilterLooksRight = false;
            if (bFieldsLookRight)
            {
                ScheduleFilter assemblyFilter = null;
                if (definition.GetFilterCount() >= 1)
                    assemblyFilter = definition.GetFilter(0);

                if (assemblyFilter != null)
                {
                    ScheduleFieldId filterFieldId = assemblyFilter.FieldId;
                    if (definition.GetFieldIndex(filterFieldId) == 1)
                    {
                        bFilterLooksRight = true;
                    }
                }
            }

            // true if both is true
            return bFieldsLookRight & bFilterLooksRight;
        }

        /// <summary>
        /// Finds the existing schedule for one definition and pass. An exact name match with a
        /// non-empty title wins at once, without looking at fields. Otherwise the marker layout
        /// must match with field 1 headed by strScheduleIDName, and field 2 decides primary versus
        /// secondary as in the other recognizers.
        /// </summary>
        bool IsMySchedule_CurrentSpecific(ViewSchedule view, bool wantSecondary, string strScheduleIDName, string strTitle)
        {
            // see if the title matches
            if (strTitle.Length > 0)
            {
                // An empty title never matches by name and falls through to the layout test.
                if (view.Name == strTitle)
                    return true;
            }

            ScheduleDefinition definition = view.Definition;

            // are the fields set right for a specific schedule version?
            bool bFieldsLookRight = false;

            ScheduleField dataProviderSF = null;
            ScheduleField bedeSF = null;
            ScheduleField useBothUnitsOfMeasureSF = null;

            if (definition.GetFieldCount() >= 3)
            {
                dataProviderSF = definition.GetField(0);
                bedeSF = definition.GetField(1);
                useBothUnitsOfMeasureSF = definition.GetField(2);
            }

            if (dataProviderSF != null && dataProviderSF.IsHidden && (dataProviderSF.ColumnHeading == m_strDataProviderName))
            {
                if (bedeSF != null && bedeSF.IsHidden && (bedeSF.ColumnHeading == strScheduleIDName))
                {
                    if (useBothUnitsOfMeasureSF != null && useBothUnitsOfMeasureSF.IsHidden && (useBothUnitsOfMeasureSF.ColumnHeading == m_strUseBothUnitsOfMeasure))
                    {
                        if (wantSecondary)
                            bFieldsLookRight = true;
                    }
                    else if (!wantSecondary)
                        bFieldsLookRight = true;
                }
            }

            bool bFilterLooksRight = false;
            if (bFieldsLookRight)
            {
                ScheduleFilter assemblyFilter = null;
                if (definition.GetFilterCount() >= 1)
                    assemblyFilter = definition.GetFilter(0);

                if (assemblyFilter != null)
                {
                    ScheduleFieldId filterFieldId = assemblyFilter.FieldId;
                    if (definition.GetFieldIndex(filterFieldId) == 1)
                    {
                        bFilterLooksRight = true;
                    }
                }
            }

            // true if both is true
            return bFieldsLookRight & bFilterLooksRight;
        }

        /// <summary>
        /// Rebuilds the removed list view from m_Removed; the added and unmodified versions below
        /// do the same for their own lists.
        /// </summary>
        private void UpdateRemovedListView()
        {
            listViewRemoved.Items.Clear();

            foreach (ScheduleData sd in m_Removed)
            {
                AddRemovedListView(sd);
            }
        }

        private void AddRemovedListView(ScheduleData data)
        {
            // The ScheduleData object is kept as the item's Tag alongside its displayed name.
            System.Windows.Forms.ListViewItem item = new ListViewItem(data.ScheduleName);
            item.Tag = data;
            listViewRemoved.Items.Add(item);
        }

        private void UpdateAddedListView()
        {
            listViewAdded.Items.Clear();

            foreach (ScheduleData sd in m_Added)
            {
                AddAddedListView(sd);
            }
        }

        private void AddAddedListView(ScheduleData data)
        {
            System.Windows.Forms.ListViewItem item = new ListViewItem(data.ScheduleName);
            item.Tag = data;
            listViewAdded.Items.Add(item);
        }

        private void UpdateUnmodifiedListView()
        {
            listViewUnmodified.Items.Clear();

            foreach (ScheduleData sd in m_Unmodified)
            {
                AddUnmodifiedListView(sd);
            }
        }

        private void AddUnmodifiedListView(ScheduleData data)
        {
            System.Windows.Forms.ListViewItem item = new ListViewItem(data.ScheduleName);
            item.Tag = data;
            listViewUnmodified.Items.Add(item);
        }
    }
}
