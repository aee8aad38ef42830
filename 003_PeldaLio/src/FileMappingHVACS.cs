/*
 * Exchanges text requests and responses with another process through a named, page-file-backed
 * shared memory section. Byte 0 of the section holds a state code, bytes 1 to 4 an Int32 payload
 * length, and the bytes after that the UTF-8 payload. Create makes the section and sets the state
 * to idle. SendRequest writes a request, polls byte 0 until the other side posts a response,
 * copies the payload into a MemoryStream and resets the state. Close posts the terminate code and
 * releases the handle, and each access maps a fresh view just large enough for the bytes it
 * touches.
 */
using System;
using System.IO;
using System.Text;
using System.Runtime.InteropServices;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace PeldaLio
{
    public class FileMappingHVACS
    {
        /// <summary>
        /// State codes stored in byte 0: idle, request waiting for the other process, response
        /// ready for this process, and shutdown.
        /// </summary>
        private const byte RevitMapData_None        = 0;
        private const byte RevitMapData_RevitRequest= 1;
        private const byte RevitMapData_HVACSResponse=2;
        private const byte RevitMapData_Terminate   = 0xff;
        /// <summary>
        /// Handle of the mapping. Zero means not created or already closed, which Create, Close and
        /// WriteString check through IsHandleValid.
        /// </summary>
        IntPtr m_hFileMapping = System.IntPtr.Zero;

        public FileMappingHVACS()
        {
        }

        /// <summary>
        /// Posts the terminate code and releases the handle if Close was not called explicitly.
        /// Because Close zeroes the handle, a second call does nothing.
        /// </summary>
        ~FileMappingHVACS()
        {
            Close();
        }

        bool IsHandleValid()
        {
            return (m_hFileMapping != System.IntPtr.Zero);
        }

        public bool Create()
        {
            // A file handle of -1 makes the section backed by the paging file, with a maximum size
            // of 0xffffffff bytes. The "Local\\" prefix places the name in the current session's
            // namespace, where the other process can open it by the same name.
            m_hFileMapping = FileMappingImport.CreateFileMapping(
                new IntPtr(FileMappingImport.INVALID_HANDLE_VALUE),
                IntPtr.Zero,
                FileProtection.PAGE_READWRITE,
                0,
                0xffffffff,
                "Local\\RevitHVACS");

            if (IsHandleValid())
            {
                // create a view, write the file map type to it, and then delete the view
                IntPtr viewBytes = FileMappingImport.MapViewOfFile(m_hFileMapping,
                    FileMapAccess.FILE_MAP_ALL_ACCESS, 0, 0, (uint)1);

                if (viewBytes != System.IntPtr.Zero)
                {
                    // Sets byte 0 to the idle state before any request is made.
                    System.Runtime.InteropServices.Marshal.WriteByte(viewBytes, RevitMapData_None);
                    FileMappingImport.UnmapViewOfFile(viewBytes);

                    return true;
                }
                else
                {
                    // something failed, so close the file mapping, delete what we created
                    Close();
                }
            }

            return false;
        }

        public void Close()
        {
            if (IsHandleValid())
            {
                IntPtr viewBytes = FileMappingImport.MapViewOfFile(m_hFileMapping,
                    FileMapAccess.FILE_MAP_ALL_ACCESS, 0, 0, (uint)1);

                if (viewBytes != System.IntPtr.Zero)
                {
                    // The terminate code tells the other process that the section is being given
                    // up, and it is written before the handle is closed.
                    System.Runtime.InteropServices.Marshal.WriteByte(viewBytes, RevitMapData_Terminate);
                    FileMappingImport.UnmapViewOfFile(viewBytes);
                }
                FileMappingImport.CloseHandle(m_hFileMapping);
                m_hFileMapping = System.IntPtr.Zero;
            } 
        }
            
        public MemoryStream SendRequest(string stringToWrite)
        {
            MemoryStream theStream = null;

            // Returns null without polling if the request could not be written. Otherwise it also
            // returns null when the wait is abandoned or the response cannot be read.
            if (WriteString(RevitMapData_RevitRequest, stringToWrite))
            {
                bool loop = true;
                DateTime start_time = DateTime.Now;

                while (loop)
                {
                    IntPtr viewBytes = FileMappingImport.MapViewOfFile(m_hFileMapping,
                        FileMapAccess.FILE_MAP_ALL_ACCESS, 0, 0, (uint)1);

                    if (viewBytes != System.IntPtr.Zero)
                    {
                        byte theByteRead = System.Runtime.InteropServices.Marshal.ReadByte(viewBytes, 0);

                        switch (theByteRead)
                        {
                            // The other process has not yet replaced the request code. Once the
                            // Seconds part of the elapsed TimeSpan exceeds 5, the user is asked
                            // whether to keep waiting: Yes restarts the timer, while No or Cancel
                            // ends the loop with a null result.
                            case RevitMapData_RevitRequest:
                                loop = true;

                                // see how much time has elapsed
                                TimeSpan span = DateTime.Now - start_time;

                                if (span.Seconds > 5)
                                {
                                    TaskDialog taskDialog = new TaskDialog("HVAC Solution Communication Error");
                                    taskDialog.MainIcon = TaskDialogIcon.TaskDialogIconWarning;
                                    taskDialog.TitleAutoPrefix = false;
                                    taskDialog.MainInstruction = "Unable to get a response from HVAC Solution.\n\n" +
                                        "Make sure that you have a project opened in HVAC Solution and have selected " +
                                        "the \"File\", \"Revit Connection\" menu item.\n\nDo you want to keep trying?";
                                    taskDialog.CommonButtons = TaskDialogCommonButtons.Yes | TaskDialogCommonButtons.No;
                                    taskDialog.DefaultButton = TaskDialogResult.No;
                                    TaskDialogResult res = taskDialog.Show();
                                    if (res == TaskDialogResult.No || res == TaskDialogResult.Cancel)
                                    {
                                        loop = false;
                                    }
                                    else
                                    {
                                        // if they click Yes then start the count over
                                        start_time = DateTime.Now;
                                    }
                                }
                                break;
                            // The response is read in two steps because its size is not known in
                            // advance. A 5-byte view gives the length at offset 1, then a view of
                            // 5 plus that length holds the text; a length of 10 maps 15 bytes and
                            // copies bytes 5 through 14.
                            case RevitMapData_HVACSResponse:
                                // we need to remap the view so that we can read the string from it
                                FileMappingImport.UnmapViewOfFile(viewBytes);

                                // first get the length
                                viewBytes = FileMappingImport.MapViewOfFile(m_hFileMapping,
                                    FileMapAccess.FILE_MAP_ALL_ACCESS, 0, 0, (uint)(1 + sizeof(Int32)));

                                if (viewBytes != System.IntPtr.Zero)
                                {
                                    int stringLength = System.Runtime.InteropServices.Marshal.ReadInt32(viewBytes, 1);

                                    FileMappingImport.UnmapViewOfFile(viewBytes);

                                    // Rejects a negative length, and any length whose 5-byte
                                    // header would push the view size past int.MaxValue.
                                    if (stringLength >= 0 && stringLength <= int.MaxValue - (1 + sizeof(Int32)))
                                    {
                                        // now read the string
                                        viewBytes = FileMappingImport.MapViewOfFile(m_hFileMapping,
                                            FileMapAccess.FILE_MAP_ALL_ACCESS, 0, 0, (uint)(1 + sizeof(Int32) + stringLength));

                                        if (viewBytes != System.IntPtr.Zero)
                                        {
                                            // read the string from the map after the initial starting info
                                            byte[] bytes = new byte[stringLength];
                                            System.Runtime.InteropServices.Marshal.Copy(viewBytes + 1 + sizeof(Int32), bytes, 0, stringLength);
                                            theStream = new MemoryStream(bytes);
                                        }
                                    }
                                    else
                                    {
                                        // the length is not usable, map only the data type so it can be reset
                                        viewBytes = FileMappingImport.MapViewOfFile(m_hFileMapping,
                                            FileMapAccess.FILE_MAP_ALL_ACCESS, 0, 0, (uint)1);
                                    }
                                }

                                // close it down
                                if (viewBytes != System.IntPtr.Zero)
                                {
                                    // Setting byte 0 back to idle acknowledges the response, so
                                    // the next request starts from a known state. This happens
                                    // whether or not the text was read.
                                    System.Runtime.InteropServices.Marshal.WriteByte(viewBytes, RevitMapData_None);
                                }

                                // we've finished the loop
                                loop = false;
                                break;
                            // Idle, terminate or any unknown code ends the wait with a null
                            // result.
                            default:
                                // nothing to do, exit loop
                                loop = false;
                                break;
                        }

                        // Unmaps whichever view is current: the 1-byte polling view, or the one
                        // remapped while reading a response.
                        FileMappingImport.UnmapViewOfFile(viewBytes);
                    }
                }
            }

            return theStream;
        }

        /// <summary>
        /// Writes one message; for example, a request of "abc" encodes 3 bytes and maps 1 + 4 + 3 =
        /// 8 bytes. Returns false when the handle is not valid or the view cannot be mapped.
        /// </summary>
        private bool WriteString(byte revitMapData, string stringToWrite)
        {
            if (IsHandleValid())
            {
                // convert string to byte array
                byte[] stringBytes = System.Text.Encoding.UTF8.GetBytes(stringToWrite);
                int stringLength = stringBytes.Length;

                // 1 byte stores the data type (revitMapDataCommand)
                // 4 bytes stores the length of the string (sizeof(Int32))
                // the final bytes store the string as UTF-8 encoded bytes (stringLength)
                uint totalSize = (uint)(1 + sizeof(Int32) + stringLength);

                IntPtr viewBytes = FileMappingImport.MapViewOfFile(m_hFileMapping,
                    FileMapAccess.FILE_MAP_ALL_ACCESS, 0, 0, totalSize);

                if (viewBytes != System.IntPtr.Zero)
                {
                    System.Runtime.InteropServices.Marshal.WriteInt32(viewBytes + 1, stringLength);

                    // write the string to the map after the initial starting info
                    System.Runtime.InteropServices.Marshal.Copy(stringBytes, 0, viewBytes + 1 + sizeof(Int32), stringLength);

                    // The state byte is written last, so a process polling byte 0 finds the length
                    // and text already in place when the code changes.
                    System.Runtime.InteropServices.Marshal.WriteByte(viewBytes, revitMapData);

                    FileMappingImport.UnmapViewOfFile(viewBytes);

                    return true;
                }
            }
            return false;
        }
    }
}
