/*
 * Static logging helpers that write to the database through stored procedures. Exception also
 * writes to the Windows event log and a local file. If the event log or file step fails, the catch
 * block still attempts the database insert. Every method swallows its own errors, so a caller can
 * log from inside a catch block without triggering a new exception, and each method opens a
 * connection of its own and closes it in finally.
 */
using System;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using DalviTra.Localistaion;

namespace DalviTra
{
	public class Log
	{
		/// <summary>
		/// Log an exception.
		/// </summary>
		/// <param name="User">Whom is generating the log.</param>
		/// <param name="ExceptionItem">The users exception</param>
		public static void Exception(User User, Exception ExceptionItem)
		{
			SqlConnection TmpConn = new SqlConnection();
			TmpConn.ConnectionString = Database_Connection.ConnectionString;

			try
			{
				// Writes under a fixed event source; if this throws, for example because that
				// source cannot be registered without the needed rights, the file write and first
				// insert are skipped and control goes to the retry below.
				EventLog.WriteEntry("Eldadex", string.Format("{0}{1}{1}{2}", ExceptionItem.Message, Environment.NewLine, ExceptionItem.StackTrace), EventLogEntryType.Error);

				SaveToFile(User, Strings.ErrorLog, ExceptionItem.Message, ExceptionItem.StackTrace);

				SqlCommand TmpCmd = new SqlCommand("rppsp_LOGS_Exception_Insert", TmpConn);
				TmpCmd.Parameters.AddWithValue("@User", User.ID);
				TmpCmd.Parameters.AddWithValue("@Message", ExceptionItem.Message);
				// The exception's Source is stored as the application name.
				TmpCmd.Parameters.AddWithValue("@Application", ExceptionItem.Source);
				TmpCmd.Parameters.AddWithValue("@StackTrace", ExceptionItem.StackTrace);
				TmpCmd.CommandTimeout = Database_Connection.GlobalTimeout;
				TmpCmd.CommandType = System.Data.CommandType.StoredProcedure;
				TmpConn.Open();
				TmpCmd.ExecuteNonQuery();
			}
			catch (Exception ex)
			{
				_ = ex.Message;
				// Retry of the database insert only, so a failure in the event log step still
				// leaves a database record; if the first insert itself failed, this makes one more
				// attempt.
				try
				{
					SqlCommand TmpCmd = new SqlCommand("rppsp_LOGS_Exception_Insert", TmpConn);
					TmpCmd.Parameters.AddWithValue("@User", User.ID);
					TmpCmd.Parameters.AddWithValue("@Message", ExceptionItem.Message);
					TmpCmd.Parameters.AddWithValue("@Application", ExceptionItem.Source);
					TmpCmd.Parameters.AddWithValue("@StackTrace", ExceptionItem.StackTrace);
					TmpCmd.CommandTimeout = Database_Connection.GlobalTimeout;
					TmpCmd.CommandType = System.Data.CommandType.StoredProcedure;
					// The connection may already be open when ExecuteNonQuery was the step that
					// failed, and opening an open SqlConnection throws InvalidOperationException,
					// so it is checked first.
					if (TmpConn.State != System.Data.ConnectionState.Open) { TmpConn.Open(); }
					TmpCmd.ExecuteNonQuery();
				}
				catch (Exception ex2)
				{
					_ = ex2.Message;
				}
				// Ignore exeception, Logming error.
			}
			finally
			{
				if (TmpConn.State == System.Data.ConnectionState.Open) { TmpConn.Close(); }
			}
		}

		/// <summary>
		/// Appends one line to a per-user log file under local application data and silently
		/// ignores any failure, including a null User.
		/// </summary>
		protected static void SaveToFile(User User, string LogCategory, string Message, string ExtraData)
		{
			try
			{
				if (LogCategory == null) { LogCategory = string.Empty; }
				if (Message == null) { Message = string.Empty; }
				if (ExtraData == null) { ExtraData = string.Empty; }

				// Log this entry to a file.
				string LogFile = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData);
				LogFile += @"\Consus Fresh Solutions";

				// Make sure the saving folder exists.
				if (!Directory.Exists(LogFile)) { Directory.CreateDirectory(LogFile); }

				LogFile += @"\EventLog.log";

				// Make sure the log file exists.
				if (!File.Exists(LogFile)) { File.Create(LogFile).Close(); }

				// Make sure the log file doesn't how big! ( >= 100 MB then delete it ).
				FileInfo FileLogInfo = new FileInfo(LogFile);
				// 104857600 bytes is 100 × 1024 × 1024, 100 MB. The whole file is deleted rather
				// than trimmed, and AppendAllText then starts a new one.
				if (FileLogInfo.Length >= 104857600) { File.Delete(LogFile); }

				// Write the log.
				File.AppendAllText(LogFile, string.Format("{6} {0} {1} | {2} | {3} | {4} | {5}", DateTime.Now.ToShortDateString(), DateTime.Now.ToShortTimeString(), User.Username, LogCategory, Message, ExtraData, Environment.NewLine));
			}
			catch (Exception ex)
			{
				_ = ex.Message;
			}
		}

		/// <summary>
		/// Log that a user has logged into a software console.
		/// </summary>
		/// <param name="User">The users details.</param>
		/// <param name="Machine">Machine Name.</param>
		/// <param name="Version">Software Version</param>
		/// <param name="Application">The application through which they have logged.</param>
		public static void LogOns(User User, string Machine, string Version, string Application)
		{
			// Records one log-on row; failures are swallowed so a log-on is never blocked by
			// logging.
			SqlConnection TmpConn = new SqlConnection();
			TmpConn.ConnectionString = Database_Connection.ConnectionString;

			try
			{
				SqlCommand TmpCmd = new SqlCommand("rppsp_USER_Log_Detail_Insert", TmpConn);
				TmpCmd.Parameters.AddWithValue("@User", User.ID);
				TmpCmd.Parameters.AddWithValue("@Machine", Machine);
				TmpCmd.Parameters.AddWithValue("@Application", Application);
				TmpCmd.Parameters.AddWithValue("@Version", Version);
				TmpCmd.CommandTimeout = Database_Connection.GlobalTimeout;
				TmpCmd.CommandType = System.Data.CommandType.StoredProcedure;
				TmpConn.Open();
				TmpCmd.ExecuteNonQuery();
			}
			catch (Exception ex)
			{
				_ = ex.Message;
				// Ignore exeception, Logming error.
			}
			finally
			{
				if (TmpConn.State == System.Data.ConnectionState.Open) { TmpConn.Close(); }
			}
		}

		public static void Generic(User User, string Application, string ShortMessage, string Message)
		{
			// Writes a free-form log row with the same open, execute, swallow and close pattern as
			// LogOns.
			SqlConnection TmpConn = new SqlConnection();
			TmpConn.ConnectionString = Database_Connection.ConnectionString;

			try
			{
				SqlCommand TmpCmd = new SqlCommand("rppsp_LOGS_Generic_Insert", TmpConn);
				TmpCmd.Parameters.AddWithValue("@LoggedBy", User.ID);
				TmpCmd.Parameters.AddWithValue("@Application", Application);
				TmpCmd.Parameters.AddWithValue("@ShortMessage", ShortMessage);
				TmpCmd.Parameters.AddWithValue("@Message", Message);
				TmpCmd.CommandTimeout = Database_Connection.GlobalTimeout;
				TmpCmd.CommandType = System.Data.CommandType.StoredProcedure;
				TmpConn.Open();
				TmpCmd.ExecuteNonQuery();
			}
			catch (Exception ex)
			{
				_ = ex.Message;
				// Ignore exeception, Logming error.
			}
			finally
			{
				if (TmpConn.State == System.Data.ConnectionState.Open) { TmpConn.Close(); }
			}
		}
	}
}
