using System;

namespace Client.Objects
{
    public class NetworkConfig
    {
        public enum Server
        {
            None = 0,
            System = 1,
            Manual = 2
        }

        /// <summary>
        /// Server type as enum
        /// </summary>
        public Server ServerType { get; set; }
        /// <summary>
        /// Server type as int
        /// Values:
        /// 0 : None
        /// 1 : System
        /// 2 : Manual
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public Int32 ServerTypeInt
        {
            // The int form is not written by XmlSerializer; only ServerType is stored.
            get
            {
                return (Int32)ServerType;
            }
            set
            {
                Server t;
                // A numeric string always parses, so any integer is stored as is, even outside
                // 0..2.
                if (Enum.TryParse(value.ToString(), out t))
                {
                    ServerType = t;
                }
            }
        }
        /// <summary>
        /// Address of server
        /// </summary>
        public String ServerAddress { get; set; }
        /// <summary>
        /// Port of server
        /// </summary>
        public Int32? ServerPort { get; set; }

        public enum Authentication
        {
            None = 0,
            Standard = 1,
            Manual = 2
        }
        /// <summary>
        /// Authenticator type as enum
        /// </summary>
        public Authentication AuthType { get; set; }
        /// <summary>
        /// Authenticator type as int
        /// Values:
        /// 0 : None
        /// 1 : Standard
        /// 2 : Manual authentication
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public Int32 AuthTypeInt
        {
            get
            {
                return (Int32)AuthType;
            }
            // Like ServerTypeInt, any integer is accepted, even outside 0..2.
            set
            {
                Authentication t;
                if (Enum.TryParse(value.ToString(), out t))
                {
                    AuthType = t;
                }
            }
        }
        public String Username { get; set; }
        public String Password { get; set; }
    }
}
