/*
 * Plain data logging external data text with its entry time, user, application and extra info.
 */
using System;

namespace PritaRia
{
    public class Logs_ExternalData
    {
        public Guid ID;

        public String Data;

        public DateTime DateEntered;

        public Guid EnteredBy;

        public String Application;

        public String AdditionalInfo;
    }
}
