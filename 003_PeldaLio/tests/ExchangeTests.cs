/*
 * Two test classes for the commands that exchange data with the external program. ExchangeTests
 * shares one Peer fixture, which xUnit creates once for the class. Its tests check the outcome in
 * the document (drafting views and import instances) and in the peer's equipment list, read
 * through Commands.PeerEquipment. List views are driven by calling their protected OnClick and
 * OnColumnClick through reflection, as a user's click would. ExchangeRulesTests runs without a
 * peer: it either leaves the request unanswered or writes the peer's side of the shared memory
 * itself.
 */
using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Xunit;

namespace PeldaLio.Tests
{
    /// <summary>The commands that talk to "HVAC Solution", its stand-in running in a second process.</summary>
    public class ExchangeTests : IClassFixture<Peer>
    {
        /// <summary>
        /// Every import instance in the document, linked or embedded.
        /// </summary>
        static ImportInstance[] Imports(Document document) { return Commands.Elements<ImportInstance>(document); }

        [Fact]
        public void ImportSchematicsLinksEachDrawingIntoItsDraftingView()
        {
            var uiApp = Commands.SampleModel();
            var document = uiApp.ActiveUIDocument.Document;
            // Across the import tests, answering Yes gives linked imports and answering No gives
            // embedded ones.
            var result = Commands.Run(uiApp, "ImportSchematics", out string message, Commands.Press("Yes"));
            Assert.Equal(Result.Succeeded, result);
            var views = Commands.Elements<ViewDrafting>(document);
            // Sorted before comparing, so the order in which the command creates the views does
            // not matter.
            Assert.Equal(new[] { "Sample Project - Air Side (HVAC Solution)", "Sample Project - Chilled Water (HVAC Solution)" },
                views.Select(v => v.Name).OrderBy(n => n));
            // Each drafting view must own exactly one import, and that import must be linked.
            Assert.All(views, v => Assert.Single(Imports(document), i => i.OwnerViewId == v.Id && i.IsLinked));
        }

        [Fact]
        public void ImportSchematicsEmbedsAndReplacesAnEarlierImport()
        {
            var uiApp = Commands.SampleModel();
            var document = uiApp.ActiveUIDocument.Document;
            // This view is named in the import's own pattern but matches no drawing, while the
            // second view below belongs to the user and must survive both imports.
            var stale = ViewDrafting.Create(document, Commands.Elements<ViewFamilyType>(document)[0].Id);
            stale.Name = "Sample Project - Removed (HVAC Solution)";
            var own = ViewDrafting.Create(document, Commands.Elements<ViewFamilyType>(document)[0].Id);
            own.Name = "Mechanical notes";
            Assert.Equal(Result.Succeeded, Commands.Run(uiApp, "ImportSchematics", out string message, Commands.Press("Yes")));
            Assert.Equal(Result.Succeeded, Commands.Run(uiApp, "ImportSchematics", out message, Commands.Press("No")));

            var names = Commands.Elements<ViewDrafting>(document).Select(v => v.Name).ToList();
            Assert.DoesNotContain(stale.Name, names);
            Assert.Contains(own.Name, names);
            // 3 is the two views of the second import plus the user's own view; the stale view has
            // been removed.
            Assert.Equal(3, names.Count);
            // The second import replaced the links of the first.
            Assert.Equal(2, Imports(document).Length);
            Assert.All(Imports(document), i => Assert.False(i.IsLinked));
        }

        [Fact]
        public void ImportCancelledLeavesTheModelAsItWas()
        {
            var uiApp = Commands.SampleModel();
            var document = uiApp.ActiveUIDocument.Document;
            // Counts every element, so any element left behind by a cancelled import would change
            // the total.
            int before = new FilteredElementCollector(document).Count();
            Assert.Equal(Result.Failed, Commands.Run(uiApp, "ImportSchematics", out string message, Commands.Press("Cancel")));
            Assert.Equal(before, new FilteredElementCollector(document).Count());
        }

        [Fact]
        public void ImportEquipmentSchedulesLinksTheScheduleDrawing()
        {
            var uiApp = Commands.SampleModel();
            var document = uiApp.ActiveUIDocument.Document;
            Assert.Equal(Result.Succeeded, Commands.Run(uiApp, "ImportEquipmentSchedules", out string message, Commands.Press("Yes")));
            var view = Assert.Single(Commands.Elements<ViewDrafting>(document));
            Assert.Equal("Sample Project - Equipment Schedules (HVAC Solution)", view.Name);
            // Assert.Single also proves that exactly one import exists; its path must end with the
            // schedule drawing's file name.
            Assert.EndsWith("equipment-schedules.dwg", Assert.Single(Imports(document)).Path);
        }

        static string[] Rows(Form form, string listView)
        {
            // Only the first-column text of each row.
            return Commands.Control<ListView>(form, listView).Items.Cast<ListViewItem>().Select(i => i.Text).ToArray();
        }

        static void Select(Form form, string listView, string text)
        {
            var list = Commands.Control<ListView>(form, listView);
            // Cleared first so that only the wanted row is selected; First throws if no row has
            // that text.
            list.SelectedItems.Clear();
            list.Items.Cast<ListViewItem>().First(i => i.Text == text).Selected = true;
            // as the user's click does
            typeof(System.Windows.Forms.Control).GetMethod("OnClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                .Invoke(list, new object[] { EventArgs.Empty });
        }


        [Fact]
        public void MapEquipmentLinksAndUnlinksInBothListsAndThePeer()
        {
            // Captured inside the handler while the dialog is open, because the lists are gone
            // after Close.
            string[] hvacs = null, revit = null, mapped = null, mappedAfterLink = null, hvacsAfterUnlink = null;
            string peerLinked = null, peerUnlinked = null;
            // With nothing selected, every element of the five categories is offered.
            var uiApp = Commands.SampleModel();
            uiApp.ActiveUIDocument.Selection.SetElementIds(new ElementId[0]);
            var result = Commands.Run(uiApp, "MapEquipment", out string message, form =>
            {
                hvacs = Rows(form, "listViewHVACS");
                revit = Rows(form, "listViewRevit");
                mapped = Rows(form, "listViewMapped");
                // Links Pump to the Supply Diffuser, then unlinks the mapped Pump, reading both
                // lists and the peer's equipment after each step.
                Select(form, "listViewHVACS", "Pump");
                Select(form, "listViewRevit", "Supply Diffuser");
                Commands.Press("Link")(form);
                mappedAfterLink = Rows(form, "listViewMapped");
                peerLinked = Commands.PeerEquipment();
                Select(form, "listViewMapped", "Pump");
                Commands.Press("Unlink")(form);
                hvacsAfterUnlink = Rows(form, "listViewHVACS");
                peerUnlinked = Commands.PeerEquipment();
                Commands.Press("Close")(form);
            });
            Assert.Equal(Result.Succeeded, result);
            // Before linking, Pump is the only unmapped peer item, and Air Handler and Fan are
            // already mapped.
            Assert.Equal(new[] { "Pump" }, hvacs);
            Assert.Equal(new[] { "Mechanical Room", "Supply Diffuser" }, revit.OrderBy(r => r));
            Assert.Equal(new[] { "Air Handler", "Fan" }, mapped.OrderBy(r => r));
            Assert.Contains("Pump", mappedAfterLink);
            Assert.Equal(new[] { "Pump" }, hvacsAfterUnlink);
            // The peer records a link by the element's UniqueId inside a RevitUnique tag, so the
            // tag must appear after Link and be gone after Unlink.
            string diffuser = "<RevitUnique>" + Commands.Marked(uiApp.ActiveUIDocument.Document, "SD-1").UniqueId + "</RevitUnique>";
            Assert.Contains(diffuser, peerLinked);
            Assert.DoesNotContain(diffuser, peerUnlinked);
        }

        [Fact]
        public void MapEquipmentSortsTheElementsByMark()
        {
            string[] marks = null;
            var uiApp = Commands.SampleModel();
            uiApp.ActiveUIDocument.Selection.SetElementIds(new ElementId[0]);
            Commands.Run(uiApp, "MapEquipment", out string message, form =>
            {
                var list = Commands.Control<ListView>(form, "listViewRevit");
                // SD-0 is appended after the loaded rows, which include SD-1, so the marks end up
                // in order only if the column click re-sorted the list.
                list.Items.Add(new ListViewItem(new[] { "Supply Diffuser", "24x24", "SD-0" }));
                var onColumnClick = typeof(ListView).GetMethod("OnColumnClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance);
                // Index 2 is the third column, the mark, which SubItems[2] reads below.
                onColumnClick.Invoke(list, new object[] { new ColumnClickEventArgs(2) });
                marks = list.Items.Cast<ListViewItem>().Select(i => i.SubItems[2].Text).ToArray();
                Commands.Press("Close")(form);
            });
            Assert.Equal(marks.OrderBy(m => m, StringComparer.CurrentCulture), marks);
            Assert.Equal("101", marks[0]);
        }
    }

    /// <summary>The exchange's rules, with this test playing the peer's part.</summary>
    public class ExchangeRulesTests
    {
        [Fact]
        public void WithNoPeerAnsweringTheUserIsAskedToKeepTrying()
        {
            string[] equipment = null;
            // No peer answers, so the first dialog asks whether to keep trying. No gives up, and
            // the mapping dialog then opens with an empty peer list; the command still returns
            // Succeeded.
            var result = Commands.Run(Commands.SampleModel(), "MapEquipment", out string message,
                Commands.Press("No"),
                form => { equipment = Commands.Control<ListView>(form, "listViewHVACS").Items.Cast<ListViewItem>().Select(i => i.Text).ToArray(); Commands.Press("Close")(form); });
            Assert.Equal(Result.Succeeded, result);
            Assert.Empty(equipment);
        }

        [Fact]
        public void ResponseIsReadOnlyAfterItsStateAndTheStateIsThenReset()
        {
            // Create makes the named section that the test then opens a second time, as the peer
            // would, mapping its first 4096 bytes.
            var mapping = new FileMappingHVACS();
            Assert.True(mapping.Create());
            IntPtr section = FileMappingImport.OpenFileMapping(FileMapAccess.FILE_MAP_ALL_ACCESS, false, "Local\\RevitHVACS");
            IntPtr view = FileMappingImport.MapViewOfFile(section, FileMapAccess.FILE_MAP_ALL_ACCESS, 0, 0, 4096);
            try
            {
                // SendRequest blocks until it is answered, so it runs on another task while this
                // thread plays the peer.
                var request = Task.Run(() => mapping.SendRequest("<RevitRequest><GetEquipment/></RevitRequest>"));
                // Layout relied on: byte 0 holds the state, bytes 1 to 4 an Int32 length, and the
                // UTF-8 text starts at byte 5. State 1 means a request is waiting.
                while (Marshal.ReadByte(view) != 1)
                    Thread.Sleep(1);
                Assert.Equal("<RevitRequest><GetEquipment/></RevitRequest>", Read(view));

                byte[] answer = System.Text.Encoding.UTF8.GetBytes("<HVACSResponse>é</HVACSResponse>");
                // The length counts bytes, not characters: "é" takes two bytes in UTF-8, so this
                // 32-character reply has length 33.
                Marshal.WriteInt32(view + 1, answer.Length);
                Marshal.Copy(answer, 0, view + 5, answer.Length);
                // The length and text are written but the state is still 1, so the request must
                // still be waiting: only the state byte releases it.
                Thread.Sleep(300);
                Assert.False(request.IsCompleted);

                // State 2 marks the reply as ready. The request must then return within 2 seconds
                // and leave the state at 0 for the next exchange.
                Marshal.WriteByte(view, 2);
                Assert.True(request.Wait(2000));
                Assert.Equal("<HVACSResponse>é</HVACSResponse>", new StreamReader(request.Result).ReadToEnd());
                Assert.Equal(0, Marshal.ReadByte(view));
            }
            finally
            {
                mapping.Close();
                // Close writes 0xff into the state byte, where any other view of the section sees
                // it.
                Assert.Equal(0xff, Marshal.ReadByte(view));
                FileMappingImport.UnmapViewOfFile(view);
                FileMappingImport.CloseHandle(section);
            }
        }

        static string Read(IntPtr view)
        {
            // Uses the same layout: the Int32 at offset 1 is the number of bytes that follow from
            // offset 5.
            var bytes = new byte[Marshal.ReadInt32(view + 1)];
            Marshal.Copy(view + 5, bytes, 0, bytes.Length);
            return System.Text.Encoding.UTF8.GetString(bytes);
        }
    }
}
