using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using PeldaLioHost;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace PeldaLio.Tests
{
    /// <summary>Runs a command as the host does, with the given handlers answering its dialogs.</summary>
    static class Commands
    {
        public static readonly string Folder = Path.GetDirectoryName(typeof(Commands).Assembly.Location);

        /// <summary>
        /// Each call loads a new model from the XML file, so changes one test makes never reach
        /// another.
        /// </summary>
        public static UIApplication SampleModel()
        {
            return Host.LoadModel(Path.Combine(Folder, "Sample Model.xml"));
        }

        public static Result Run(UIApplication uiApp, string className, out string message, params Action<Form>[] dialogs)
        {
            // The timer from Host.Handle is stopped in the finally block whether Host.Run returns
            // or throws, so handlers do not outlive the command; the out message is also set
            // there, on both paths.
            Timer timer = Host.Handle(dialogs);
            string msg = "";
            try
            {
                // Only the bare class name is passed in, so "TransferData" here becomes
                // "PeldaLio.TransferData".
                return Host.Run(uiApp, "PeldaLio." + className, ref msg);
            }
            finally
            {
                timer.Stop();
                message = msg;
            }
        }

        /// <summary>What the peer answers to GetEquipment now.</summary>
        public static string PeerEquipment()
        {
            var mapping = new FileMappingHVACS();
            // The test fails at this point if the mapping cannot be created, before any request is
            // sent.
            Xunit.Assert.True(mapping.Create());
            var response = mapping.SendRequest("<RevitRequest><GetEquipment/></RevitRequest>");
            mapping.Close();
            return new StreamReader(response).ReadToEnd();
        }

        public static Action<Form> Press(string button)
        {
            return form => Host.Click(form, button);
        }

        public static T Control<T>(Form form, string name) where T : System.Windows.Forms.Control
        {
            return Host.Descendants(form).OfType<T>().First(c => c.Name == name);
        }

        public static T[] Elements<T>(Document document) where T : Element
        {
            return new FilteredElementCollector(document).OfClass(typeof(T)).Cast<T>().ToArray();
        }

        public static Element Marked(Document document, string mark)
        {
            // Elements without a DOOR_NUMBER parameter compare as null and are skipped; First
            // throws if no element carries the mark.
            return new FilteredElementCollector(document).Cast<Element>()
                .First(e => e.get_Parameter(BuiltInParameter.DOOR_NUMBER)?.AsString() == mark);
        }
    }

    /// <summary>The stand-in "HVAC Solution" serving the sample project, in a second process.</summary>
    public sealed class Peer : IDisposable
    {
        readonly Process m_Process;

        public Peer()
        {
            m_Process = Process.Start(new ProcessStartInfo("mono", "HvacSolution.exe \"Sample Project.xml\"")
            {
                WorkingDirectory = Commands.Folder,
                UseShellExecute = false,
                RedirectStandardOutput = true,
            });
            // Ready once it serves the section.
            m_Process.StandardOutput.ReadLine();
        }

        public void Dispose()
        {
            // WaitForExit after Kill makes sure the peer process is gone before the fixture is
            // considered disposed.
            m_Process.Kill();
            m_Process.WaitForExit();
        }
    }
}
