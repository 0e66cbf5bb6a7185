/*
 * Exchanges pallet readings with a checkweigher as JSON over TCP, in both directions. The send
 * side wraps a pallet struct in an envelope, serializes it and writes it to DeviceAddress on the
 * static Port. The receive side listens on that same Port and takes one connection. It logs the
 * text and stores it as a Recieved_Pallets_Belbevik record, then copies the packed-out figures
 * onto the matching Pallet. TestMode keeps the parsing and object building but skips every
 * database save. KillListener only sets a flag, which the polling loop checks about once a second.
 */
using DalviTra;
using static DalviTra.WELTERA_Functions;
using Newtonsoft.Json;
using System;
using System.Data;
using System.Net;
using System.Net.Sockets;
using System.Linq;
using System.Threading;

namespace External_Plugins
{
    public class Belbevik
    {
        /// <summary>
        /// Static, so every instance listens on and sends to the same port number, and changing it
        /// affects all of them.
        /// </summary>
        public static int Port = 21000;
        /// <summary>
        /// These constants are written into CheckWeigher_RawPallet.Process: ADDED by SendTestPallet
        /// and CLOSE by OrderStop.
        /// </summary>
        public const string PalletAddCommand = "ADDED";
        public const string PalletRemoveCommand = "REMOVE";
        public const string OrderCloseCommand = "CLOSE";
        /// <summary>
        /// Recorded as EnteredBy on log rows and passed to Pallet.Save when a received pallet
        /// updates its pallet.
        /// </summary>
        private User CurrUser;

        public TcpListener TCPListener;
        /// <summary>
        /// Read at the top of each pass of the loop in ListenForPallets, so a stop request takes
        /// effect within about one sleep period.
        /// </summary>
        public bool KeepListenerActive = true;

        /// <summary>
        /// When true, LogRecievedPallet and SaveRecievedPallet still parse and build everything but
        /// skip each Save call.
        /// </summary>
        public bool TestMode;

        /// <summary>
        /// Host that SendData connects to. Only the string constructor sets it, so the other
        /// constructors leave it empty and both send methods then throw.
        /// </summary>
        protected string DeviceAddress = string.Empty;

        /// <summary>
        /// Suited to listening or parsing; sending from an instance made this way throws because
        /// DeviceAddress stays empty.
        /// </summary>
        public Belbevik()
        {
            CurrUser = new User("admin.strator");
        }

        public Belbevik(User CurrentUser)
        {
            CurrUser = CurrentUser;
        }

        /// <summary>
        /// The UNC text is handed unchanged to TcpClient as the host name.
        /// </summary>
        public Belbevik(string UNC)
        {
            DeviceAddress = UNC;
            CurrUser = new User("admin.strator");
        }

        /// <summary>
        /// Blocks the calling thread, polling for a connection. It handles at most one connection
        /// and returns its text after stopping the listener, or returns an empty string once
        /// KeepListenerActive is false. A caller must call again for the next pallet, which creates
        /// and starts a fresh TcpListener.
        /// </summary>
        public string ListenForPallets()
        {
            Socket socket = null;
            try
            {
                // Start listening for connections.
                Console.WriteLine("Starting TCP listener...");
                // IPAddress.Any accepts connections on every local interface.
                TCPListener = new TcpListener(IPAddress.Any, Port);
                TCPListener.Start();

                while (true)
                {
                    //Kill Listener
                    if (KeepListenerActive == false)
                    {
                        TCPListener.Stop();
                        if (socket != null && socket.Connected == true)
                        {
                            socket.Disconnect(false);
                            socket.Close();
                            socket.Dispose();
                        }
                        return string.Empty;
                    }
                    Console.WriteLine("Server is listening on " + TCPListener.LocalEndpoint);
                    Console.WriteLine("Waiting for a connection...");

                    // If a connection exists, the server will accept it.
                    if (TCPListener.Pending())
                    {
                        socket = TCPListener.AcceptSocket();
                        Console.WriteLine("Connection accepted.");

                        Console.WriteLine("Reading data...");
                        // A single Receive is made, so the text is whatever the first read
                        // returns, up to ReceiveBufferSize bytes.
                        byte[] b = new byte[socket.ReceiveBufferSize];
                        int k = socket.Receive(b);
                        Console.WriteLine("Recieved data: ");
                        System.Text.StringBuilder sb = new System.Text.StringBuilder();
                        for (int i = 0; i < k; i++)
                        {
                            // Each byte becomes the char with the same code, so ASCII text comes
                            // through unchanged.
                            sb.Append(Convert.ToChar(b[i]));
                        }
                        Console.WriteLine(sb.ToString());

                        //KILL THE SOCKET
                        socket.Disconnect(false);
                        socket.Close();
                        // The listener is stopped before processing, so the port is free until the
                        // next call starts a new listener.
                        TCPListener.Stop();

                        // Logging runs first; if it throws, the save is never reached and the
                        // error leaves through the general catch below.
                        LogRecievedPallet(sb.ToString());
                        SaveRecievedPallet(sb.ToString());

                        return sb.ToString();
                    }
                    else
                    {
                        // The one-second sleep runs unless the thread is already being aborted.
                        if (Thread.CurrentThread.ThreadState != ThreadState.Aborted && Thread.CurrentThread.ThreadState != ThreadState.AbortRequested)
                        {
                            Thread.Sleep(1000);
                        }
                    }
                }
            }
            catch (ThreadAbortException tae) when (tae.HResult == -2146233040)
            {
                //This is a Xamarin thing...ingore the error, know it will happen when thread dies from expiration
                throw;
            }
            catch (Exception ex)
            {
                Console.WriteLine("Error: " + ex.Message);
                Console.WriteLine("Error: " + ex.StackTrace);
                Console.ReadLine();

                // The caller gets a new Exception holding only the message; the stack trace goes
                // only to the console.
                throw new Exception(ex.Message);
            }
        }

        public void KillListener()
        {
            KeepListenerActive = false;
        }

        /// <summary>
        /// Sends a finished pallet with random figures: TotalWeight and AvgWeight fall in 0 to
        /// under 1, and TotalCount in 0 to 499. It needs a non-empty DeviceAddress, as
        /// SendFinishedPallet does.
        /// </summary>
        public string SendTestFinishedPallet(Guid PalletID)
        {
            try
            {
                CheckWeigher_FinishedPallet pallet = new CheckWeigher_FinishedPallet();
                Random rand = new Random();

                pallet.Command = "pallet_to_consus";
                pallet.PalletID = PalletID.ToString();
                pallet.TotalWeight = rand.NextDouble();
                pallet.TotalCount = rand.Next(0, 500);
                pallet.AvgWeight = rand.NextDouble();

                SendFinishedPallet(pallet);

                return Localisation.Strings.TestComplete;
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message} | {"External_Plugins.Belbevik.RecieveTestPallet"}", ex);
            }
        }

        /// <summary>
        /// Sends a raw ADDED pallet with random order and weight figures through SendRawPallet, so
        /// it needs DeviceAddress set.
        /// </summary>
        public string SendTestPallet(Guid PalletID)
        {
            try
            {
                CheckWeigher_RawPallet pallet = new CheckWeigher_RawPallet();
                Random rand = new Random();

                pallet.ID = PalletID;
                pallet.Number = rand.Next(100000, 180000);
                pallet.TrayCount = rand.Next(20, 100);
                pallet.AvgWeight = rand.Next(100, 300);
                pallet.Process = Belbevik.PalletAddCommand;
                // TotalCount is TrayCount times AvgWeight, truncated to int; for example, 40 trays
                // at 150 give 6000.
                pallet.TotalCount = (int)(pallet.TrayCount * pallet.AvgWeight);
                pallet.OrderNumber = rand.Next(10000, 50000);
                pallet.OrderTarget = rand.Next(300, 900);
                pallet.OrderProduct = "RASP 10x100g Retail";
                pallet.OrderLine = 2;

                SendRawPallet(pallet);

                return Localisation.Strings.TestComplete;
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message} | {"External_Plugins.Belbevik.SendTestPallet"}", ex);
            }
        }

        public void SendFinishedPallet(CheckWeigher_FinishedPallet FinishedPallet)
        {
            try
            {
                // Trim means a whitespace-only address counts as missing, and the check runs
                // before any connection is tried.
                if (DeviceAddress.Trim() == string.Empty)
                {
                    throw new Exception(Localisation.Strings.Error_NoDeviceAddress);
                }

                FinishedPalletEncapsulation encapsulation = new FinishedPalletEncapsulation
                {
                    JSON_Type = "ALTOS_CMD_DO",
                    Pallet = FinishedPallet
                };

                // The envelope serializes as "sig" and "par", with the inner Command under "cmd"
                // and every other field under its own name.
                string jsonPayload = JsonConvert.SerializeObject(encapsulation);
                SendData(jsonPayload);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message} | {"External_Plugins.Belbevik.SendFinishedPallet"}", ex);
            }
        }

        /// <summary>
        /// Same flow as SendFinishedPallet, but the raw envelope carries its type tag under "cmd"
        /// rather than "sig".
        /// </summary>
        public void SendRawPallet(CheckWeigher_RawPallet RawPallet)
        {
            try
            {
                if (DeviceAddress.Trim() == string.Empty)
                {
                    throw new Exception(Localisation.Strings.Error_NoDeviceAddress);
                }

                RawPalletEncapsulation encapsulation = new RawPalletEncapsulation
                {
                    JSON_Type = "CONSUS_RAW_PALLET_WEIGHT",
                    Pallet = RawPallet
                };

                string jsonPayload = JsonConvert.SerializeObject(encapsulation);
                SendData(jsonPayload);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message} | {"External_Plugins.Belbevik.SendRawPallet"}", ex);
            }
        }

        /// <summary>
        /// Opens a new TCP connection for each message, writes the whole payload once and closes
        /// both the stream and the client when the using blocks end. ASCII encoding turns any
        /// non-ASCII character into '?'.
        /// </summary>
        protected void SendData(string JSONString)
        {
            Console.WriteLine("Connecting to server");
            using (TcpClient client = new TcpClient(DeviceAddress, Port))
            {
                Console.WriteLine("Connected");

                // Translate the passed message into ASCII and store it as a Byte array.
                Byte[] data = System.Text.Encoding.ASCII.GetBytes(JSONString);

                // Send the message to the connected TcpServer.
                using (NetworkStream stream = client.GetStream())
                {
                    stream.Write(data, 0, data.Length);
                }

                Console.WriteLine("Sent {0} bytes to server...", data.Length);
            }
        }

        /// <summary>
        /// Reads a "sig"/"par" envelope and returns only its inner pallet. Because these are
        /// structs, a missing "par" yields a pallet with default field values rather than null.
        /// </summary>
        public CheckWeigher_FinishedPallet DeserializeFinishedPallet(string JSONString)
        {
            try
            {
                FinishedPalletEncapsulation Encapsulation = JsonConvert.DeserializeObject<FinishedPalletEncapsulation>(JSONString);

                return Encapsulation.Pallet;
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message} | {"External_Plugins.Belbevik.DeserializeFinishedPallet"}", ex);
            }
        }

        /// <summary>
        /// Parses a "cmd"/"par" envelope and fills gaps so later code has both Command and
        /// PalletID. SaveRecievedPallet relies on this.
        /// </summary>
        public CheckWeigher_RawPallet DeserializeRawPallet(string JSONString)
        {
            try
            {
                RawPalletEncapsulation Encapsulation = JsonConvert.DeserializeObject<RawPalletEncapsulation>(JSONString);

                // The inner "cmd" is missing, so the envelope's own "cmd" value stands in as the
                // pallet command.
                if (Encapsulation.Pallet.Command == null)
                {
                    Encapsulation.Pallet.Command = Encapsulation.JSON_Type;
                }

                if (Encapsulation.Pallet.PalletID == null)
                {
                    // PalletID is missing, so the text of ID fills it.
                    Encapsulation.Pallet.PalletID = Encapsulation.Pallet.ID.ToString();
                }

                return Encapsulation.Pallet;
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message} | {"External_Plugins.Belbevik.DeserializeRawPallet"}", ex);
            }
        }

        /// <summary>
        /// Saves the raw received text with the current time and user. The deserialization only
        /// makes malformed JSON throw here, before anything is saved, and the rethrown exception
        /// keeps the message but not the inner exception.
        /// </summary>
        public void LogRecievedPallet(string JSONFile)
        {
            try
            {
                Logs_ExternalData log = new Logs_ExternalData();
                FinishedPalletEncapsulation autoWeigherPallet = JsonConvert.DeserializeObject<FinishedPalletEncapsulation>(JSONFile);

                log.Application = "BELBEVIK Recieved Pallet";
                log.Data = JSONFile;
                log.DateEntered = DateTime.Now;
                log.EnteredBy = CurrUser.ID;

                if (!TestMode)
                {
                    log.Save();
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message} | {"Exeternal_Plugins.Belbevik.LogRecievedPallet"}");
            }
        }

        /// <summary>
        /// Parses the text as a raw pallet and builds a received-pallet record. It loads the Pallet
        /// to take its production line, and looks up the order through preallocation when the
        /// usage-mode setting asks for it. It saves the record, then saves the pallet with the
        /// packed-out figures, and throws if the pallet save reports Failed.
        /// </summary>
        public void SaveRecievedPallet(string JSONFile)
        {
            try
            {
                CheckWeigher_RawPallet AutoWeigherPallet = DeserializeRawPallet(JSONFile);
                Recieved_Pallets_Belbevik recievedPallet = new Recieved_Pallets_Belbevik();

                recievedPallet.AverageWeight = AutoWeigherPallet.AvgWeight;
                recievedPallet.Command = AutoWeigherPallet.Command;
                recievedPallet.Created = DateTime.Now;
                // PalletID is preferred; ID is used when PalletID is null or equals the text of
                // Guid.Empty. Any other text that is not a Guid makes the Guid constructor throw.
                if (AutoWeigherPallet.PalletID == null || AutoWeigherPallet.PalletID == Guid.Empty.ToString())
                {
                    recievedPallet.Pallet = AutoWeigherPallet.ID;
                }
                else
                {
                    recievedPallet.Pallet = new Guid(AutoWeigherPallet.PalletID);
                }
                Pallet pallet = new Pallet(recievedPallet.Pallet);

                recievedPallet.TotalCount = AutoWeigherPallet.TotalCount;
                // The double-to-decimal cast throws OverflowException for NaN, infinity or values
                // outside the decimal range.
                recievedPallet.TotalWeight = (decimal)AutoWeigherPallet.TotalWeight;
                recievedPallet.ProductionLine = pallet.ProductionLine;

                // ToUpper makes the match case-insensitive, so any setting value containing
                // "order" in any case selects order lookup.
                if (Settings.Setting("Production_Raw_Materual_Usage_Mode", false).ToUpper().Contains("ORDER"))
                {
                    Production_Raw_Material_Preallocation item = new Production_Raw_Material_Preallocation(pallet);
                    recievedPallet.Order = item.ProductionOrder;
                }

                // The record is saved before the pallet, so a failed pallet save still leaves the
                // received record in place.
                if (!TestMode)
                {
                    recievedPallet.Save();
                }

                pallet.PackedOutAvgWeight = recievedPallet.AverageWeight;
                pallet.PackedOutUnitCount = recievedPallet.TotalCount;
                pallet.PackedOutTotalWeight = recievedPallet.TotalWeight;

                if (!TestMode)
                {
                    Save_Return_Struct saveStruct = pallet.Save(CurrUser);

                    if (saveStruct.Status == Save_Return_Status.Failed)
                    {
                        throw new Exception(saveStruct.Message);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message} | {"Exeternal_Plugins.Belbevik.SaveRecievedPallet"}");
            }
        }

        /// <summary>
        /// Sends a CLOSE raw pallet to the finished-goods weigher of the order's production line,
        /// and sends nothing if that address is blank. A new instance carries the address, so this
        /// instance needs no DeviceAddress of its own.
        /// </summary>
        public void OrderStop(Production_Order Order)
        {
            Production_Line prodLine = new Production_Line(Order.ProductionLine);

            if (prodLine.WeighingMachine_Finished != null && prodLine.WeighingMachine_Finished.Trim().Length > 0)
            {
                Belbevik BELBEVIK = new Belbevik(prodLine.WeighingMachine_Finished);
                CheckWeigher_RawPallet pallet = new CheckWeigher_RawPallet();
                Product product = new Product(Order.Product);

                pallet.ID = Guid.Empty;
                pallet.Number = 0;
                pallet.TrayCount = 0;
                pallet.AvgWeight = 0;
                pallet.Process = Belbevik.OrderCloseCommand;
                pallet.OrderNumber = Order.Number;
                // The target is counted in units; for example, 120 required trays times 8 units
                // per tray gives 960, truncated to int.
                pallet.OrderTarget = (int)(Order.RequiredQty * product.UnitsInTray);
                pallet.OrderLine = prodLine.Number;

                // Falls back to ProductCode when BelbevikCode is blank.
                if (product.BelbevikCode.Trim().Length == 0)
                {
                    pallet.OrderProduct = product.ProductCode;
                }
                else
                {
                    pallet.OrderProduct = product.BelbevikCode;
                }

                BELBEVIK.SendRawPallet(pallet);
            }
        }

        public struct CheckWeigher_FinishedPallet
        {
            [JsonProperty("cmd")]
            public string Command;
            public string PalletID;
            public double TotalWeight;
            public int TotalCount;
            public double AvgWeight;
        }

        /// <summary>
        /// Holds the fields of both message shapes, so the same struct can serialize an outgoing
        /// raw pallet and take in an incoming one whose fields may be named either way.
        /// </summary>
        public struct CheckWeigher_RawPallet
        {
            public Guid ID;
            public int Number;
            public decimal TrayCount;
            public decimal AvgWeight;
            public string Process;
            //Below are string added rather than the structure am using to decern things around the payload
            [JsonProperty("cmd")]
            public string Command;
            public string PalletID;
            public double TotalWeight;
            public int TotalCount;

            //Additional Details Sent for Checkweigher to do a target over weight warning
            public int OrderNumber;
            public int OrderTarget;
            public int OrderLine;
            public string OrderProduct;
        }

        protected struct FinishedPalletEncapsulation
        {//Encapuslation is used because the Field/Property structure (questionably) of the incoming/outgoing JSON objects resolves to different JSON data types in translation, C# JSON parsing is not case sensitive by default
            [JsonProperty("sig")]
            public string JSON_Type;
            [JsonProperty("par")]
            public CheckWeigher_FinishedPallet Pallet;
        }

        /// <summary>
        /// Both this envelope and its inner pallet use the key "cmd", at different nesting levels,
        /// which is why DeserializeRawPallet can copy one into the other.
        /// </summary>
        protected struct RawPalletEncapsulation
        {
            [JsonProperty("cmd")]
            public string JSON_Type;
            [JsonProperty("par")]
            public CheckWeigher_RawPallet Pallet;
        }
    }
}
