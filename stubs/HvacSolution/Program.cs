// Stand-in for the "HVAC Solution" desktop program, the PeldaLio add-in's peer. It opens the shared
// section Local\RevitHVACS and answers each request there (byte 0 the state: 0 none, 1 request,
// 2 response, 0xFF the add-in gone; bytes 1-4 the Int32 length; UTF-8 XML from byte 5) from a small
// project file: its schematics, its equipment schedules, its equipment and their design data.
using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using System.Xml.Linq;

namespace HvacSolution
{
    public static class Program
    {
        const byte RevitMapData_RevitRequest = 1;
        const byte RevitMapData_HVACSResponse = 2;
        const byte RevitMapData_Terminate = 0xff;
        const uint PAGE_READWRITE = 0x0004;
        const uint FILE_MAP_ALL_ACCESS = 0x000f001f;

        [DllImport("kernel32.dll", SetLastError = true)]
        static extern IntPtr CreateFileMapping(IntPtr hFile, IntPtr lpAttributes, uint flProtect,
            uint dwMaximumSizeHigh, uint dwMaximumSizeLow, string lpName);

        [DllImport("kernel32.dll", SetLastError = true)]
        static extern IntPtr MapViewOfFile(IntPtr hFileMappingObject, uint dwDesiredAccess,
            uint dwFileOffsetHigh, uint dwFileOffsetLow, uint dwNumberOfBytesToMap);

        [DllImport("kernel32.dll", SetLastError = true)]
        static extern bool UnmapViewOfFile(IntPtr lpBaseAddress);

        static int Main(string[] args)
        {
            string exeDir = Path.GetDirectoryName(typeof(Program).Assembly.Location);
            if (args.Length > 0 && args[0] == "--register")
            {
                // The open command of the project file type, as an installer registers it.
                string command = "\"" + typeof(Program).Assembly.Location + "\" \"%1\"";
                Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("PeldaLio.Project\\shell\\open\\command").SetValue("", command);
                Console.WriteLine("Registered {0}", command);
                return 0;
            }

            string projectFile = args.Length > 0 ? Path.GetFullPath(args[0]) : Path.Combine(exeDir, "Sample Project.xml");
            var project = new Project(projectFile);
            IntPtr section = CreateFileMapping(new IntPtr(-1), IntPtr.Zero, PAGE_READWRITE, 0, 0xffffffff, "Local\\RevitHVACS");
            if (section == IntPtr.Zero)
            {
                Console.Error.WriteLine("Unable to open the Revit connection");
                return 1;
            }
            Console.WriteLine("Serving {0} on Local\\RevitHVACS", projectFile);

            byte lastState = 0;
            while (true)
            {
                IntPtr view = MapViewOfFile(section, FILE_MAP_ALL_ACCESS, 0, 0, 1);
                byte state = Marshal.ReadByte(view);
                UnmapViewOfFile(view);
                if (state == RevitMapData_RevitRequest)
                {
                    Respond(section, project);
                }
                else if (state == RevitMapData_Terminate && lastState != RevitMapData_Terminate)
                {
                    Console.WriteLine("Revit closed the connection; listening on");
                }
                lastState = state;
                Thread.Sleep(5);
            }
        }

        /// <summary>Reads the request, then writes the length and payload before the state.</summary>
        static void Respond(IntPtr section, Project project)
        {
            IntPtr view = MapViewOfFile(section, FILE_MAP_ALL_ACCESS, 0, 0, 5);
            int length = Marshal.ReadInt32(view, 1);
            UnmapViewOfFile(view);

            view = MapViewOfFile(section, FILE_MAP_ALL_ACCESS, 0, 0, (uint)(5 + length));
            var request = new byte[length];
            Marshal.Copy(view + 5, request, 0, length);
            UnmapViewOfFile(view);

            string answer = project.Answer(Encoding.UTF8.GetString(request));
            Console.WriteLine("Answered {0}", XElement.Parse(answer).Elements().First().Name);
            byte[] response = Encoding.UTF8.GetBytes(answer);
            view = MapViewOfFile(section, FILE_MAP_ALL_ACCESS, 0, 0, (uint)(5 + response.Length));
            Marshal.WriteInt32(view + 1, response.Length);
            Marshal.Copy(response, 0, view + 5, response.Length);
            Marshal.WriteByte(view, RevitMapData_HVACSResponse);
            UnmapViewOfFile(view);
        }
    }

    /// <summary>
    /// The project file: its name, the drawing files of its schematics and equipment schedules
    /// (paths relative to the file), and its components with their links and design data. Links
    /// are kept while the program runs; the file is not rewritten.
    /// </summary>
    public class Project
    {
        readonly XElement m_Project;
        readonly string m_Folder;

        public Project(string file)
        {
            m_Project = XElement.Load(file);
            m_Folder = Path.GetDirectoryName(file);
        }

        public string Answer(string requestXml)
        {
            XElement request = XElement.Parse(requestXml).Elements().First();
            XElement answer;
            switch (request.Name.LocalName)
            {
                case "ImportSchematics":
                case "ImportEquipmentSchedules":
                    answer = Drawings(request.Name.LocalName, request.Name.LocalName == "ImportSchematics" ? "Schematics" : "EquipmentSchedules");
                    break;
                case "GetEquipment":
                    answer = new XElement("GetEquipment", new XElement("Components",
                        Components().Select(c => new XElement("Component",
                            c.Element("EquipmentDesc"), c.Element("ID"), c.Element("HVACSUnique"), c.Element("RevitUnique")))));
                    break;
                case "MapEquipment":
                    answer = new XElement("MapEquipment", Map(request.Element("Component")) ? new XElement("Success") : new XElement("Failure"));
                    break;
                case "TransferData":
                    answer = new XElement("TransferData", new XElement("Components",
                        Components().Where(c => (string)c.Element("RevitUnique") != "").Select(c => new XElement("Component",
                            c.Element("ID"), c.Element("HVACSUnique"), c.Element("RevitUnique"), c.Element("Data")))));
                    break;
                default:
                    answer = new XElement("Unknown");
                    break;
            }
            return new XDocument(new XElement("HVACSResponse", answer)).ToString();
        }

        /// <summary>The drawing files that exist, by full path, under the project's name as prefix.</summary>
        XElement Drawings(string requestName, string section)
        {
            var filenames = new XElement("Filenames", new XAttribute("prefixName", (string)m_Project.Attribute("name")));
            foreach (var drawing in m_Project.Element(section).Elements("Drawing"))
            {
                string path = Path.GetFullPath(Path.Combine(m_Folder, drawing.Value));
                if (File.Exists(path))
                    filenames.Add(new XElement("PathFilename", new XAttribute("baseName", (string)drawing.Attribute("baseName")), path));
            }
            return new XElement(requestName, filenames);
        }

        System.Collections.Generic.IEnumerable<XElement> Components()
        {
            return m_Project.Element("Components").Elements("Component");
        }

        /// <summary>Links the component to the Revit element; an empty RevitUnique unlinks it.</summary>
        bool Map(XElement request)
        {
            var component = Components().FirstOrDefault(c => (string)c.Element("HVACSUnique") == (string)request.Element("HVACSUnique"));
            if (component == null)
                return false;
            component.SetElementValue("RevitUnique", (string)request.Element("RevitUnique") ?? "");
            return true;
        }
    }
}
