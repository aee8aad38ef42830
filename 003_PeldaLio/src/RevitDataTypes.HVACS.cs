using System.Collections.Generic;

namespace PeldaLio
{
    public partial class RevitDataTypes
    {
        /// <summary>
        /// The codes of the shared parameters that mark an element as HVAC Solution's and steer its
        /// schedules. Two reuse existing codes; the other two take the next free field codes.
        /// </summary>
        public enum RevitSP_HVACS : uint
        {
            RDT_DataProvider = RevitDataTypes.RDT_DataProvider,
            RDT_UseBothUnitsOfMeasure = RevitDataTypes.RDT_UseBothUnitsOfMeasure,
            RDT_EquipmentDescription_OldSchedule = 2143,
            RDT_UseDefaultSchedules = 2144,
        }

        /// <summary>
        /// The GUID of the shared parameter of each code the add-in reads, as lowercase "D" text
        /// (the same GUIDs as "HVAC Solution Shared Parameters.txt"), and the schedule kinds it
        /// creates.
        /// </summary>
        static RevitDataTypes()
        {
            s_RDTtoGUID = new Dictionary<uint, string>
            {
                { RDT_DataProvider, "ed39f48a-b8b0-4353-8e17-e667a8394eeb" },   // HVACS Data Provider
                { RDT_UseBothUnitsOfMeasure, "44957220-865e-4c8a-ac09-8f81e94163a7" },   // HVACS Use Both Units Of Measure
                { (uint)RevitSP_HVACS.RDT_EquipmentDescription_OldSchedule, "72d43b25-8380-47a0-b73c-2897ce496df3" },   // HVACS Equipment Description (Old Schedule)
                { (uint)RevitSP_HVACS.RDT_UseDefaultSchedules, "08751f5b-b16a-4299-85af-864d30585d0c" },   // HVACS Use Default Schedules
                { RDT_Schedule_AirHandler, "9fcc5576-016f-48d4-ba50-93623c94fe0b" },   // HVACS Air Handler Schedule
                { RDT_Schedule_Fan, "24ae5aa7-6901-49ad-a36c-4ff5994cf663" },   // HVACS Fan Schedule
                { RDT_ID, "fa98ddc8-9fdd-4e7f-a445-dff495bbb7e9" },   // HVACS ID
                { RDT_Manufacturer, "0943f56f-95ed-4db9-a3d5-54cc9393c9cc" },   // HVACS Manufacturer
                { RDT_Model, "bd1e0f91-f8da-4925-87c5-c3cf8b966d62" },   // HVACS Model
                { RDT_FanAirflow, "34a368d5-e89f-41e9-a69e-135ce7cbcfae" },   // HVACS Fan Airflow
                { RDT_FanAirflow_Secondary, "318ea7e4-02c1-4419-80b5-ca485e42e8d3" },   // HVACS Fan Airflow (Secondary)
                { RDT_FanMotorSize, "9e168879-9871-48f7-a556-6c805191973a" },   // HVACS Fan Motor Size
                { RDT_FanMotorSize_Secondary, "f2e63616-dda5-4589-921d-815a54827b60" },   // HVACS Fan Motor Size (Secondary)
                { RDT_SupplyAirflow, "507bc9cb-5fe7-47a2-8f6b-e5f455b1c1c2" },   // HVACS Supply Airflow
                { RDT_SupplyAirflow_Secondary, "02f8792a-1234-4fef-9183-6c1ebef9e99c" },   // HVACS Supply Airflow (Secondary)
                { RDT_SupplyFanExternalSP, "0f234c37-c20a-44f5-8717-241af034dd89" },   // HVACS Supply Fan External SP
                { RDT_SupplyFanExternalSP_Secondary, "e17bcaf3-ee83-467b-b59e-7d0d8df0ffcd" },   // HVACS Supply Fan External SP (Secondary)
            };

            s_HVACSSchedules = new List<MySchedule>
            {
                new MySchedule(RDT_Schedule_AirHandler, "Air Handler", new List<MyScheduleEntry>
                {
                    new MyScheduleField("ID", 0.75, RDT_ID),
                    new MyScheduleField("Manufacturer", 1.25, RDT_Manufacturer),
                    new MyScheduleField("Model", 1.25, RDT_Model),
                    new MyScheduleFieldGroup("Supply Fan", new List<MyScheduleEntry>
                    {
                        new MyScheduleField("Airflow", 0.875, RDT_SupplyAirflow, RDT_SupplyAirflow_Secondary),
                        new MyScheduleField("External SP", 0.875, RDT_SupplyFanExternalSP, RDT_SupplyFanExternalSP_Secondary),
                    }),
                }),
                new MySchedule(RDT_Schedule_Fan, "Fan", new List<MyScheduleEntry>
                {
                    new MyScheduleField("ID", 0.75, RDT_ID),
                    new MyScheduleField("Model", 1.25, RDT_Model),
                    new MyScheduleField("Airflow", 0.875, RDT_FanAirflow, RDT_FanAirflow_Secondary),
                    new MyScheduleField("Motor", 0.875, RDT_FanMotorSize, RDT_FanMotorSize_Secondary),
                }),
            };
        }
    }
}
