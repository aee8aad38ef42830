/*
 * Describes schedule layouts as a tree. A MySchedule holds an ID, a base title and a list of
 * entries. Each entry is either a MyScheduleField, which gives one column's heading, width and
 * data type codes, or a MyScheduleFieldGroup, which gives a heading over a nested list of further
 * entries. The empty MyScheduleEntry base lets both kinds share one list. Lists are kept by
 * reference as passed in, so later changes made by the caller show through.
 */
using System.Collections.Generic;

namespace PeldaLio
{
    public partial class RevitDataTypes
    {
        public class MyScheduleEntry
        {
            public MyScheduleEntry() { }
        }
        public class MyScheduleField : MyScheduleEntry
        {
            private string m_ColumnHeading;
            private double m_SheetColumnWidth;
            private uint m_RDT;
            private uint m_RDT_Secondary;
            /// <summary>
            /// RDT_Secondary defaults to uint.MaxValue when the caller gives no separate secondary
            /// data type.
            /// </summary>
            public MyScheduleField(string columnHeading, double sheetColumnWidth, uint RDT, 
                uint RDT_Secondary = uint.MaxValue)
            {
                m_ColumnHeading = columnHeading;
                m_SheetColumnWidth = sheetColumnWidth;
                m_RDT = RDT;
                m_RDT_Secondary = RDT_Secondary;
            }
            public string ColumnHeading { get { return m_ColumnHeading; } }
            public double SheetColumnWidth { get { return m_SheetColumnWidth; } }
            /// <summary>
            /// Sheet width times 12, so a sheet width of 2.5 gives a grid width of 30.
            /// </summary>
            public double GridColumnWidth { get { return m_SheetColumnWidth * 12; } }
            public uint RDT { get { return m_RDT; } }
            public uint RDT_Secondary
            {
                get
                {
                    // Falls back to the primary RDT when the stored secondary equals RDT_Invalid,
                    // so callers can read this property without checking for an unset value.
                    if (m_RDT_Secondary == RDT_Invalid)
                        return m_RDT;
                    else
                        return m_RDT_Secondary;
                }
            }
        }
        public class MyScheduleFieldGroup : MyScheduleEntry
        {
            private string m_Heading;
            private List<MyScheduleEntry> m_Entries;
            public MyScheduleFieldGroup(string heading, List<MyScheduleEntry> entries)
            {
                m_Heading = heading;
                m_Entries = entries;
            }
            public string Heading { get { return m_Heading; } }
            public List<MyScheduleEntry> Entries { get { return m_Entries; } }
        }
        public class MySchedule
        {
            private uint m_ScheduleID;
            private string m_Title;
            private List<MyScheduleEntry> m_Entries;
            public MySchedule(uint scheduleID, string title, List<MyScheduleEntry> entries)
            {
                m_ScheduleID = scheduleID;
                m_Title = title;
                m_Entries = entries;
            }
            public uint ScheduleID { get { return m_ScheduleID; } }
            /// <summary>
            /// Both titles add a fixed suffix to the one stored base title, which gives the primary
            /// and secondary schedules distinct names.
            /// </summary>
            public string Title { get { return m_Title + " Schedule (HVAC Solution)"; } }
            public string Title_Secondary { 
                get { return m_Title + " Schedule (HVAC Solution, Secondary)"; } }
            public List<MyScheduleEntry> Entries { get { return m_Entries; } }
        }
    }
}
