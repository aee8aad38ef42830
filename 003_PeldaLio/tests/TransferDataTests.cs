/*
 * Checks the TransferData and CreateSchedules commands on the sample model while the Peer fixture
 * serves the sample project. Each test starts from a fresh model and runs a command with handlers
 * that press buttons or read the result form's Removed, Added and Unmodified lists. It then checks
 * parameters on marked elements and the ViewSchedule elements in the document. Transferred
 * supplies a model after one full transfer, so CreateSchedules can be checked on data already in
 * place.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Xunit;

namespace PeldaLio.Tests
{
    /// <summary>Transfer of design data and the schedules made from it, with the stand-in peer.</summary>
    public class TransferDataTests : IClassFixture<Peer>
    {
        static string Value(Element element, uint code)
        {
            // The numeric code is turned into its shared-parameter GUID; null comes back when the
            // element has no such parameter.
            return element.get_Parameter(RevitDataTypes.GetGuid(code))?.AsString();
        }

        static string[] Rows(Form form, string listView)
        {
            // Only the text of each item is returned, which is the schedule name in the lists read
            // here.
            return Commands.Control<ListView>(form, listView).Items.Cast<ListViewItem>().Select(i => i.Text).ToArray();
        }

        static ViewSchedule[] Schedules(Document document) { return Commands.Elements<ViewSchedule>(document); }

        [Fact]
        public void TransferDataWritesTheMappedElementsParametersThenCreatesSchedules()
        {
            var uiApp = Commands.SampleModel();
            var document = uiApp.ActiveUIDocument.Document;
            string[] added = null;
            // The first dialog is answered with OK; the second handler reads the Added list before
            // pressing Close, so added stays null if that form never appears.
            var result = Commands.Run(uiApp, "TransferData", out string message,
                Commands.Press("OK"),
                form => { added = Rows(form, "listViewAdded"); Commands.Press("Close")(form); });
            Assert.Equal(Result.Succeeded, result);

            var ahu = Commands.Marked(document, "AHU-1");
            Assert.Equal("HVAC Solution", Value(ahu, RevitDataTypes.RDT_DataProvider));
            Assert.Equal("AT-50", ahu.LookupParameter("HVACS Model").AsString());
            Assert.Equal("5000 CFM", ahu.LookupParameter("HVACS Supply Airflow").AsString());
            Assert.Equal("1200 CFM", Commands.Marked(document, "EF-1").LookupParameter("HVACS Fan Airflow").AsString());
            // SD-1 is expected to get no HVACS parameters at all, so LookupParameter finds
            // nothing.
            Assert.Null(Commands.Marked(document, "SD-1").LookupParameter("HVACS Model"));
            Assert.Equal(4, added.Length);
            // Both sides are sorted, so only the set of names matters: every schedule listed as
            // added exists in the document, and no others.
            Assert.Equal(added.OrderBy(n => n), Schedules(document).Select(s => s.Name).OrderBy(n => n));
        }

        [Fact]
        public void TransferDataCancelledWritesNothing()
        {
            var uiApp = Commands.SampleModel();
            var document = uiApp.ActiveUIDocument.Document;
            // A cancelled transfer still reports Succeeded; the checks below show that no provider
            // value and no schedules were written.
            Assert.Equal(Result.Succeeded, Commands.Run(uiApp, "TransferData", out string message, Commands.Press("Cancel")));
            Assert.Null(Value(Commands.Marked(document, "AHU-1"), RevitDataTypes.RDT_DataProvider));
            Assert.Empty(Schedules(document));
        }

        static UIApplication Transferred()
        {
            var uiApp = Commands.SampleModel();
            // The message is not checked here; callers only look at the document the transfer
            // produced.
            Commands.Run(uiApp, "TransferData", out string message, Commands.Press("OK"), Commands.Press("Close"));
            return uiApp;
        }

        [Fact]
        public void CreateSchedulesBuildsEachScheduleFromItsFields()
        {
            var document = Transferred().ActiveUIDocument.Document;
            var schedule = Schedules(document).Single(s => s.Name == "Air Handler Schedule (HVAC Solution)");
            var definition = schedule.Definition;
            // The two hidden marker columns come first, followed by the five visible columns.
            Assert.Equal(new[] { "HVACS Data Provider", "HVACS Air Handler Schedule", "ID", "Manufacturer", "Model", "Airflow", "External SP" },
                Enumerable.Range(0, definition.GetFieldCount()).Select(i => definition.GetField(i).ColumnHeading));
            Assert.True(definition.GetField(0).IsHidden && definition.GetField(1).IsHidden && !definition.GetField(2).IsHidden);
            // The filter is on field 1, the schedule's own flag column, and keeps rows whose value
            // is "Yes".
            Assert.Equal(1, definition.GetFieldIndex(definition.GetFilter(0).FieldId));
            Assert.Equal("Yes", definition.GetFilter(0).Value);
            Assert.Equal(2, definition.GetFieldIndex(definition.GetSortGroupField(0).FieldId));
            var group = Assert.Single(schedule.HeaderGroups);
            // Header cells 3 to 4, Airflow and External SP, are grouped under the caption "Supply
            // Fan".
            Assert.Equal(("Supply Fan", 3, 4), (group.Caption, group.Left, group.Right));
            // Revit widths are in feet, so 1.25 inches gives 1.25 / 12 ≈ 0.104166667, compared to
            // 9 decimal places.
            Assert.Equal(1.25 / 12, definition.GetField(3).SheetColumnWidth, 9);

            var secondary = Schedules(document).Single(s => s.Name == "Air Handler Schedule (HVAC Solution, Secondary)").Definition;
            Assert.Equal("HVACS Use Both Units Of Measure", secondary.GetField(2).ColumnHeading);
            Assert.True(secondary.GetField(2).IsHidden);
            // When field 6 has no parameter id the comparison is against null; otherwise its name
            // is looked up among AHU-1's parameters by the same id.
            Assert.Equal("HVACS Supply Airflow (Secondary)", secondary.GetField(6).ParameterId == null ? null :
                Commands.Marked(document, "AHU-1").Parameters.First(p => p.Id == secondary.GetField(6).ParameterId).Definition.Name);
        }

        [Fact]
        public void CreateSchedulesKeepsUnchangedSchedulesAndRemovesThoseWithoutEquipment()
        {
            var uiApp = Transferred();
            var document = uiApp.ActiveUIDocument.Document;
            string[] removed = null, added = null, unmodified = null;
            Action<Form> lists = form =>
            {
                removed = Rows(form, "listViewRemoved");
                added = Rows(form, "listViewAdded");
                unmodified = Rows(form, "listViewUnmodified");
                Commands.Press("Close")(form);
            };
            // On a second run over unchanged data, all four schedules should be reported
            // unmodified and none added or removed.
            Assert.Equal(Result.Succeeded, Commands.Run(uiApp, "CreateSchedules", out string message, lists));
            Assert.Empty(removed);
            Assert.Empty(added);
            Assert.Equal(4, unmodified.Length);

            // EF-1 is deleted directly, outside any command, so its fan schedules have no
            // equipment left.
            document.Delete(Commands.Marked(document, "EF-1").Id);
            Commands.Run(uiApp, "CreateSchedules", out message, lists);
            // Both the primary and the secondary fan schedule are removed; the two air handler
            // schedules remain.
            Assert.Equal(new[] { "Fan Schedule (HVAC Solution)", "Fan Schedule (HVAC Solution, Secondary)" }, removed.OrderBy(n => n));
            Assert.Equal(2, unmodified.Length);
            Assert.Equal(2, Schedules(document).Length);
        }

        [Fact]
        public void CreateSchedulesBuildsAScheduleForAnElementWithoutItsColumns()
        {
            var uiApp = Commands.SampleModel();
            var document = uiApp.ActiveUIDocument.Document;
            var schedule = RevitDataTypes.s_HVACSSchedules[0];
            // AHU-1 gets only the provider name, the both-units flag "1" and the first schedule's
            // own flag, and none of the data columns the schedule lists.
            var flags = new[] { (RevitDataTypes.RDT_DataProvider, "HVAC Solution"), (RevitDataTypes.RDT_UseBothUnitsOfMeasure, "1"), (schedule.ScheduleID, "Yes") };
            foreach (var (code, value) in flags)
            {
                Commands.Marked(document, "AHU-1").AddParameter(new Parameter(new ExternalDefinition(RevitDataTypes.GetGuid(code), code.ToString(), "TEXT"), value));
            }
            string[] added = null;
            Action<Form> lists = form => { added = Rows(form, "listViewAdded"); Commands.Press("Close")(form); };
            // offered twice, so that an error message shown first is closed and the lists are still read
            Assert.Equal(Result.Succeeded, Commands.Run(uiApp, "CreateSchedules", out string message, lists, lists));
            Assert.Contains(schedule.Title, added);
        }

        [Fact]
        public void SecondaryCopiesFollowTheProjectsDefaultSchedulesSetting()
        {
            var uiApp = Commands.SampleModel();
            var document = uiApp.ActiveUIDocument.Document;
            var projectInformation = MySharedRevit.GetProjectInformation(document);
            // Setting the project's default-schedules parameter to "No" should leave out the two
            // Secondary copies, so only the primary air handler and fan schedules are made.
            projectInformation.get_Parameter(RevitDataTypes.GetGuid((uint)RevitDataTypes.RevitSP_HVACS.RDT_UseDefaultSchedules)).Set("No");
            Commands.Run(uiApp, "TransferData", out string message, Commands.Press("OK"), Commands.Press("Close"));
            Assert.Equal(new[] { "Air Handler Schedule (HVAC Solution)", "Fan Schedule (HVAC Solution)" },
                Schedules(document).Select(s => s.Name).OrderBy(n => n));
        }
    }
}
