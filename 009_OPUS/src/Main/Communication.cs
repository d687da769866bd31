/*
 * Keeps a TCP connection to the messenger server and turns the SOAP-serialized messenger objects
 * read from it into events. Connect opens the socket, using either the app settings or a given
 * host and port, and only when that succeeds does it start a background thread. That thread reads
 * one object at a time and raises ReceivedMessage, LogOnMessage or LogOffMessage according to the
 * message type. QuitSession sends a plain end line, closes the streams and the socket, and aborts
 * the reading thread if it is still running.
 */
namespace OPUS.Main
{
	using System;
	using System.IO;
	using System.Net;
	using System.Net.Sockets;
	using System.Text;
	using System.Threading;
	using System.Windows.Forms;
	using System.Data;
	using System.Configuration;
	using System.Reflection;
	using System.Runtime.Serialization;
	using System.Runtime.Serialization.Formatters.Soap;

	using OPUS.Main;
	using OPUS.Data.Main;
	using OPUS.General;

	public class Communication
	{

		private TcpClient    clientSocket;

		private Thread		receiveThread;

		private NetworkStream ns;
		private StreamReader reader;
		/// <summary>
		/// The writer is static and is created only while null, so every instance and every later
		/// connection shares the first writer that was made.
		/// </summary>
		private static StreamWriter writer;
		
		/// <summary>
		/// connected is set by a successful connect and is checked by Connect and QuitSession.
		/// keepalive drives the receive loop and is cleared by a CLIENTEND message.
		/// </summary>
		private bool connected;
		private bool keepalive;

		#region Event declarations
		public event MessengerEventHandler ReceivedMessage;
		public event MessengerEventHandler LogOffMessage;
		public event MessengerEventHandler LogOnMessage;
		#endregion


		#region Public Method declarations

		public Communication()
		{
		}

		public void Connect()
		{
			// Connect to server
			ConnectToServer(); // serverip and serverport from appSettings

			if (connected)
			{
				// Start listen thread
				receiveThread = new Thread(this.ReceiveFromServer);
				receiveThread.Start();
			}
		}
		
		//Connection
		private void ConnectToServer()
		{
			try
			{
				// Both settings must be present and must parse. A missing or malformed value
				// throws ArgumentNullException or FormatException, and neither is one of the two
				// exception types caught below.
				string tempIP = ConfigurationManager.AppSettings["MessengerServerIP"];
				int tempPort = Int32.Parse(ConfigurationManager.AppSettings["MessengerServerPort"]);
				IPAddress opusMessengerServerIP = IPAddress.Parse(tempIP);
				clientSocket = new TcpClient();
				clientSocket.Connect(opusMessengerServerIP, tempPort);
				ns = clientSocket.GetStream();
				reader = new StreamReader(ns);
				if (writer == null)
				{
					writer = new StreamWriter(ns);
				}
				// This line is reached only when every step above succeeded, so a true connected
				// flag means the reader exists. Socket and IO failures are rethrown as
				// connection-failed errors.
				connected = true;
			}
			catch (SocketException e)
			{
				throw new OpusException("Could not connect to Opus Messenger Server", OpusExceptionType.ConnectionFailed, e);
			}
			catch (IOException e)
			{
				throw new OpusException("Could not connect to Opus Messenger Server", OpusExceptionType.ConnectionFailed, e);
			}
		}


		public void ConnectToServer(string hostName, int port)
		{
			try
			{
				// Same as the settings-based connect, except that TcpClient resolves the host name
				// and connects inside its constructor.
				clientSocket = new TcpClient(hostName, port);
				ns = clientSocket.GetStream();
				reader = new StreamReader(ns);
				if (writer == null)
				{
					writer = new StreamWriter(ns);
				}
				connected = true;
			}
			catch (SocketException e)
			{
				throw new OpusException("Could not connect to Opus Messenger Server", OpusExceptionType.ConnectionFailed, e);
			}
			catch (IOException e)
			{
				throw new OpusException("Could not connect to Opus Messenger Server", OpusExceptionType.ConnectionFailed, e);
			}
		}

		public void Connect(string hostName, int port)
		{
			// Connect to server
			ConnectToServer(hostName, port);

			if (connected)
			{
				// Start listen thread
				receiveThread = new Thread(this.ReceiveFromServer);
				receiveThread.Start();
			}
		}


		public static void WriteMessage(string message)
		{
		}

		/// <summary>
		/// Raises ReceivedMessage in this process with the given object. Nothing is written to the
		/// socket.
		/// </summary>
		public void SendMessage(OpusMessengerObject objOM)
		{
			ReceivedMessage(this, new MessageArgs(objOM));
		}

		/// <summary>
		/// Lets the receive loop build only the messenger's own message type and the enums and
		/// simple values it holds; any other type named in the stream is refused.
		/// </summary>
		private sealed class MessengerBinder : SerializationBinder
		{
			/// <summary>
			/// A type is accepted only when both its full name and its assembly's simple name match
			/// an entry here. Assembly version, culture and key are not compared.
			/// </summary>
			private static readonly Type[] allowedTypes = { typeof(OpusMessengerObject), typeof(ParticipantType), typeof(MessageType), typeof(MessageSubType), typeof(string), typeof(int) };

			public override Type BindToType(string assemblyName, string typeName)
			{
				foreach (Type type in allowedTypes)
				{
					// AssemblyName parses the full display name, so only the simple names are
					// compared and a version difference still binds.
					if (type.FullName == typeName && type.Assembly.GetName().Name == new AssemblyName(assemblyName).Name)
					{
						return type;
					}
				}
				throw new SerializationException("Unexpected type in a messenger message: " + typeName);
			}
		}

		void ReceiveFromServer()
		{
			keepalive = true;
			while (keepalive)
			{
				try
				{
					// A new formatter is made for each message, each with the binder, so every
					// object read is checked against the allowed list. Deserialize blocks on the
					// network stream until a whole object has been read.
					SoapFormatter soapFormatter = new SoapFormatter();
					soapFormatter.Binder = new MessengerBinder();
					//Hent objektet
					OpusMessengerObject opusMessengerObject = (OpusMessengerObject)soapFormatter.Deserialize(ns);

					// SENDMESSAGE and ACTIVITY both go to ReceivedMessage, and INFO is read and
					// dropped. Any other type is skipped, and the loop reads the next object.
					if (opusMessengerObject.MessageType == MessageType.SENDMESSAGE)
					{
						if (ReceivedMessage != null)
						{
							ReceivedMessage(this, new MessageArgs(opusMessengerObject)); // event raised
						}
					}
					else if (opusMessengerObject.MessageType == MessageType.LOGOFF) 
					{
						if(LogOffMessage != null)
						{
							LogOffMessage(this, new MessageArgs(opusMessengerObject));
						}
					}
					else if (opusMessengerObject.MessageType == MessageType.LOGON) 
					{
						if(LogOnMessage != null) 
						{
							LogOnMessage(this, new MessageArgs(opusMessengerObject));
						}
					}
					else if (opusMessengerObject.MessageType == MessageType.ACTIVITY) 
					{
						if(ReceivedMessage != null) 
						{
							ReceivedMessage(this, new MessageArgs(opusMessengerObject));
						}
					}
					else if (opusMessengerObject.MessageType == MessageType.INFO) 
					{
					}
					else if (opusMessengerObject.MessageType == MessageType.CLIENTEND) 
					{
						// The server has ended the session. Everything is closed here, and
						// keepalive is cleared so the loop exits after this message.
						writer.Close();
						reader.Close();
						ns.Close();
						clientSocket.Close();
						keepalive = false;
					}
				}
				catch (Exception e)
				{
					// Any failure, including a type refused by the binder or a closed stream,
					// leaves the loop and the thread with a connection-lost error.
					throw new OpusException("Opus Messenger Server connection lost", OpusExceptionType.ConnectionFailed, e);
				}
			}
		}

		public void FillParticipantList(ParticipantCollection objPart) 
		{
		}

		/// <summary>
		/// Sends a CLIENTEND line to the server, then closes the writer, reader, stream and socket.
		/// Errors raised while doing so are written to the console and not rethrown.
		/// </summary>
		public void QuitSession()
		{
			if (connected)
			{
				try
				{
					string stringToSend = "CLIENTEND|";
					writer.WriteLine(stringToSend);
					writer.Flush();
					writer.Close();
					reader.Close();
					ns.Close();
					clientSocket.Close();
				}
				catch (Exception e)
				{
					System.Console.Write(e.ToString());
				}
			}
			// The thread may still be blocked in Deserialize, so it is aborted rather than left
			// waiting.
			if (receiveThread != null && receiveThread.IsAlive)
			{
				receiveThread.Abort();
			}
		}

		#endregion

		public void SendMessage(object objOM)
		{
		}

		public void RecieveLists() 
		{
			// Builds a RECIEVELISTS request line and passes it to WriteMessage.
			StringBuilder sb = new StringBuilder();
			sb.Append("RECIEVELISTS|");
			WriteMessage(sb.ToString());
		}

	}
}
