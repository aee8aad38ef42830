/*
 * xUnit tests that run the add-in's commands on a sample model through the Commands helpers and
 * check the Result, the message and the dialog contents. They also check RevitDataTypes'
 * schedule-field rules and its code-to-GUID table against the shared-parameter file. Dialog
 * contents are read inside the handler passed to Commands.Run, while the dialog is still open, and
 * a button is pressed afterwards to close it. The launch test changes HKEY_CLASSES_ROOT and starts
 * a separate process, and undoes both in a finally block.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Microsoft.Win32;
using Xunit;

namespace PeldaLio.Tests
{
    public class CommandTests
    {
        [Fact]
        public void TestFeatureListsTheSelectedElementsBuiltInParameters()
        {
            // Filled inside the dialog handler; it stays null if no dialog opens.
            string[] rows = null;
            var result = Commands.Run(Commands.SampleModel(), "TestFeature", out string message, form =>
            {
                // Each row is joined as "parameter|type|value", matching PropertiesForm's three
                // columns, so a whole row is matched at once.
                rows = Commands.Control<ListView>(form, "").Items.Cast<ListViewItem>()
                    .Select(i => string.Join("|", i.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text))).ToArray();
                Commands.Press("OK")(form);
            });
            Assert.Equal(Result.Succeeded, result);
            Assert.Contains("DOOR_NUMBER (DOOR_NUMBER)|string|AHU-1", rows);
            Assert.Contains("ALL_MODEL_INSTANCE_COMMENTS (ALL_MODEL_INSTANCE_COMMENTS)|string|Roof", rows);
        }

        [Fact]
        public void TestFeatureNeedsExactlyOneSelectedElement()
        {
            var uiApp = Commands.SampleModel();
            var selection = uiApp.ActiveUIDocument.Selection;
            // The empty selection covers the zero case; the two marked elements below cover the
            // more-than-one case, where only the Result is checked.
            selection.SetElementIds(new ElementId[0]);
            Assert.Equal(Result.Failed, Commands.Run(uiApp, "TestFeature", out string message));
            Assert.Equal("Please select only one element", message);

            var document = uiApp.ActiveUIDocument.Document;
            selection.SetElementIds(new[] { Commands.Marked(document, "AHU-1").Id, Commands.Marked(document, "EF-1").Id });
            Assert.Equal(Result.Failed, Commands.Run(uiApp, "TestFeature", out message));
        }

        [Fact]
        public void HelpOpensThePdfBesideTheAddIn()
        {
            // Help names the PDF relative to the add-in's folder, which the host runs in.
            Environment.CurrentDirectory = Commands.Folder;
            // Checked first, so a failure of Help cannot come from the file being absent.
            Assert.True(File.Exists("HVAC Solution Help.pdf"));
            var result = Commands.Run(Commands.SampleModel(), "Help", out string message);
            // Mono finds the file but has no shell association to open a document with.
            Assert.True(result == Result.Succeeded || message.Contains("Access denied"), message);
        }

        [Fact]
        public void LaunchStartsTheRegisteredProgram()
        {
            const string key = "PeldaLio.Project\\shell\\open\\command";
            // The false argument means no exception if the key is already absent. With no handler
            // registered, the command must fail.
            Registry.ClassesRoot.DeleteSubKeyTree("PeldaLio.Project", false);
            Assert.Equal(Result.Failed, Commands.Run(Commands.SampleModel(), "LaunchPeldaLio", out string message));

            // The default value of shell\open\command holds the quoted program path followed by
            // "%1", the shell's placeholder for the document being opened.
            Registry.ClassesRoot.CreateSubKey(key).SetValue("", "\"" + Path.Combine(Commands.Folder, "HvacSolution.exe") + "\" \"%1\"");
            try
            {
                Assert.Equal(Result.Succeeded, Commands.Run(Commands.SampleModel(), "LaunchPeldaLio", out message));
                // The launched program answers the add-in.
                Assert.Contains("AHU-1", Commands.PeerEquipment());
            }
            finally
            {
                // Runs even when an assertion fails, so the registry key and any launched program
                // do not carry over into later tests.
                Registry.ClassesRoot.DeleteSubKeyTree("PeldaLio.Project", false);
                foreach (var process in System.Diagnostics.Process.GetProcesses().Where(IsPeer))
                    process.Kill();
            }
        }

        static bool IsPeer(System.Diagnostics.Process process)
        {
            try
            {
                // Reads the command line from Linux procfs; a process that has exited, an
                // unreadable entry or a system without /proc gives false.
                return File.ReadAllText("/proc/" + process.Id + "/cmdline").Contains("HvacSolution.exe");
            }
            catch (Exception)
            {
                return false;
            }
        }
    }

    public class RevitDataTypesTests
    {
        [Fact]
        public void SecondaryCodeFallsBackToThePrimary()
        {
            Assert.Equal(7u, new RevitDataTypes.MyScheduleField("A", 1, 7).RDT_Secondary);
            Assert.Equal(8u, new RevitDataTypes.MyScheduleField("A", 1, 7, 8).RDT_Secondary);
            // A width of 1 traces to a GridColumnWidth of 12.
            Assert.Equal(12, new RevitDataTypes.MyScheduleField("A", 1, 7).GridColumnWidth);
        }

        [Fact]
        public void SchedulesAreTitledAsTheAddInsOwn()
        {
            var schedule = new RevitDataTypes.MySchedule(1, "Fan", null);
            Assert.Equal("Fan Schedule (HVAC Solution)", schedule.Title);
            Assert.Equal("Fan Schedule (HVAC Solution, Secondary)", schedule.Title_Secondary);
        }

        [Fact]
        public void EveryCodeOfTheSchedulesHasASharedParameter()
        {
            var lines = File.ReadAllLines(Path.Combine(Commands.Folder, "HVAC Solution Shared Parameters.txt"));
            // Guid.ToString() gives the lowercase "D" form, so it must equal GetGuidText; that
            // GUID must begin exactly one tab-separated PARAM line of the file.
            foreach (var code in RevitDataTypes.s_RDTtoGUID.Keys)
            {
                Guid guid = RevitDataTypes.GetGuid(code);
                Assert.Equal(guid.ToString(), RevitDataTypes.GetGuidText(code));
                Assert.Single(lines, l => l.StartsWith("PARAM\t" + guid + "\t"));
            }
            // Fields nested in groups are flattened, so the primary and secondary codes of every
            // field need an entry in s_RDTtoGUID.
            var fields = RevitDataTypes.s_HVACSSchedules.SelectMany(s => Flatten(s.Entries)).ToList();
            Assert.All(fields, f => Assert.True(RevitDataTypes.s_RDTtoGUID.ContainsKey(f.RDT) && RevitDataTypes.s_RDTtoGUID.ContainsKey(f.RDT_Secondary)));
        }

        static System.Collections.Generic.IEnumerable<RevitDataTypes.MyScheduleField> Flatten(System.Collections.Generic.IEnumerable<RevitDataTypes.MyScheduleEntry> entries)
        {
            foreach (var entry in entries)
            {
                // Recurses through groups; any other entry is cast to MyScheduleField, and the
                // cast throws for any other entry type.
                if (entry is RevitDataTypes.MyScheduleFieldGroup group)
                    foreach (var field in Flatten(group.Entries)) yield return field;
                else
                    yield return (RevitDataTypes.MyScheduleField)entry;
            }
        }
    }
}
