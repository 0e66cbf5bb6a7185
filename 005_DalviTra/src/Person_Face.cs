/*
 * Links people to a face-recognition service and keeps a database row for each face it registers.
 * AddFace makes sure the person group exists and that the person has a recognition person ID, then
 * hands off to Save, which registers the image with the service and only then inserts the local
 * face row. DeletePerson and DeleteFace remove the entry from the service first and then delete
 * the matching local rows, while Train and Identify pass straight through to the service. Every
 * method is fixed to the "consuspeople" group, and most rethrow coded exceptions untouched while
 * wrapping any other failure with their own method name.
 */
using System;
using System.Data;

using System.Threading.Tasks;
using System.Data.SqlClient;
using System.Security.Cryptography;
using System.Threading.Tasks;

namespace DalviTra
{
    public class Person_Face : PritaRia.Person_Face
    {
        public void LoadData()
        {

        }
        /// <summary>
        /// Needs Image and Person set beforehand; detectedPersonID is the service's person ID, not
        /// the local person Guid. On success FaceID holds the service's face ID and ID holds the
        /// Guid returned by the insert procedure.
        /// </summary>
        public async Task Save(User currentUser, string detectedPersonID)
        {
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {

                // The service is called before the database, so no local row is written for a face
                // it rejects. An empty result means no face was found in the image and aborts with
                // code FACE_ADD_FAIL.
                FaceID = await FacialRecognition.AddFaceToPerson(Image, detectedPersonID, "consuspeople");

                if (FaceID == string.Empty)
                {
                    throw new Common_Tasks.Exceptions.ExceptionWithErrorCode(Localistaion.Strings.FacialRecognition_FaceNotFound, "FACE_ADD_FAIL");
                }


                SqlCommand SQLCom;

                SQLCom = new SqlCommand("rppsp_PEOPLE_Face_Detail_Insert", sqlConn);
                SQLCom.Parameters.AddWithValue("@Person", Person);

                SQLCom.Parameters.AddWithValue("@FaceID", FaceID);
                SQLCom.Parameters.AddWithValue("@AddedBy", currentUser.ID);
                SQLCom.Parameters.AddWithValue("@Image", Image);


                SQLCom.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLCom.CommandType = CommandType.StoredProcedure;
                if (sqlConn.State != ConnectionState.Open)
                {
                    sqlConn.Open();
                }
                // The insert procedure returns the new row's ID as a single scalar, and a value
                // that does not parse as a Guid fails here and is wrapped by the general catch
                // below.
                ID = new Guid(SQLCom.ExecuteScalar().ToString());


            }
            catch (Common_Tasks.Exceptions.ExceptionWithErrorCode ErrorWithCode)
            {
                // Coded exceptions pass through unchanged so callers still get their error code
                // and localised message.
                throw ErrorWithCode;
            }
            catch (Exception er)
            {
                // Any other failure becomes a plain Exception whose message is the original text
                // followed by a line naming this method.
                throw new Exception(string.Format("{0}{1}{2}", er.Message, Environment.NewLine, @"DalviTra.Person_Face.Save"));
            }
            finally
            {
                // The connection is created for this call alone, so closing it here releases it
                // whether or not the insert succeeded.
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }

        /// <summary>
        /// Registers one image as a face of the given person. The order matters: the group must
        /// exist before a person can be created in it, and the person needs a recognition ID before
        /// a face can be attached.
        /// </summary>
        public static async Task AddFace(User currentUser, Person person, byte[] image)
        {
            try
            {
                string groupDetected = await FacialRecognition.getPersonGroup("consuspeople");

                // getPersonGroup returns the name of the group it finds. Any other value,
                // including an empty one, is taken to mean the group is absent, so it is created.
                if ("consuspeople" !=  groupDetected)
                {
                    bool createdGroup = await FacialRecognition.createPersonGroup("consuspeople", "");
                    if (!createdGroup)
                    {
                        throw new Common_Tasks.Exceptions.ExceptionWithErrorCode(Localistaion.Strings.FacialRecognition_PersonGroupNotCreated, "GROUP_NOT_CREATED");
                    }
                }

                // A person with no recognition ID is created in the service under "FirstName
                // Surname" and saved at once, so the new ID is stored even if adding the face
                // fails later.
                if (person.FacialRecognition_PersonID == null || person.FacialRecognition_PersonID == string.Empty)
                {
                    person.FacialRecognition_PersonID = await FacialRecognition.CreatePerson(string.Format("{0} {1}", person.FirstName, person.Surname), string.Empty, "consuspeople");
                    person.Save();
                }

                // Checked again because the ID can still be null or empty after CreatePerson; in
                // that case nothing is sent and FACE_NOT_ADDED is raised.
                if (person.FacialRecognition_PersonID != null && person.FacialRecognition_PersonID != string.Empty)
                {
                    Person_Face personFace = new Person_Face
                    {
                        Image = image,
                        Person = person.ID
                    };
                    await personFace.Save(currentUser, person.FacialRecognition_PersonID);
                }
                else
                {
                    throw new Common_Tasks.Exceptions.ExceptionWithErrorCode(Localistaion.Strings.FacialRecognition_FaceNotFound, "FACE_NOT_ADDED");
                }
            }
            catch (Common_Tasks.Exceptions.ExceptionWithErrorCode ErrorWithCode)
            {
                throw ErrorWithCode;
            }
            catch (Exception er)
            {
                throw new Exception(string.Format("{0}{1}{2}", er.Message, Environment.NewLine, @"DalviTra.Person_Face.AddFace"));
            }
        }

        /// <summary>
        /// personID is the service's person ID. It is used to delete from the service and, through
        /// IDType.Face, to find the local person whose face rows are then deleted. The service call
        /// comes first, so if it fails the database is left untouched.
        /// </summary>
        public static async Task DeletePerson(string personID, string personGroup)
        {
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                await FacialRecognition.DeletePerson(personID, personGroup);

                Person person = new Person(personID, DalviTra.Person.IDType.Face);

                SqlCommand SQLCom;

                SQLCom = new SqlCommand("rppsp_PEOPLE_Face_Detail_Delete", sqlConn);
                SQLCom.Parameters.AddWithValue("@Person", person.ID);

                SQLCom.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLCom.CommandType = CommandType.StoredProcedure;
                if (sqlConn.State != ConnectionState.Open)
                {
                    sqlConn.Open();
                }
                SQLCom.ExecuteNonQuery();

            }
            catch (Common_Tasks.Exceptions.ExceptionWithErrorCode ErrorWithCode)
            {
                throw ErrorWithCode;
            }
            catch (Exception er)
            {
                throw new Exception(string.Format("{0}{1}{2}", er.Message, Environment.NewLine, @"DalviTra.Person_Face.DeletePerson"));
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }
        public static async Task DeleteFace(string faceID, string personID, string personGroup)
        {
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                await FacialRecognition.DeleteFace(faceID, personID, personGroup);

                Person person = new Person(personID, DalviTra.Person.IDType.Face);

                SqlCommand SQLCom;

                SQLCom = new SqlCommand("rppsp_PEOPLE_Face_Detail_Delete", sqlConn);
                SQLCom.Parameters.AddWithValue("@Person", person.ID);
                SQLCom.Parameters.AddWithValue("@FaceID", faceID);

                SQLCom.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLCom.CommandType = CommandType.StoredProcedure;
                if (sqlConn.State != ConnectionState.Open)
                {
                    sqlConn.Open();
                }
                SQLCom.ExecuteNonQuery();

            }
            catch (Common_Tasks.Exceptions.ExceptionWithErrorCode ErrorWithCode)
            {
                throw ErrorWithCode;
            }
            catch (Exception er)
            {
                throw new Exception(string.Format("{0}{1}{2}", er.Message, Environment.NewLine, @"DalviTra.Person_Face.DeleteFace"));
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }

        /// <summary>
        /// Starts training of the fixed group, with the same coded-exception passthrough and
        /// wrapping as the other methods.
        /// </summary>
        public static async Task Train()
        {
            try
            {
                await FacialRecognition.TrainPersonGroup("consuspeople");
            }
            catch (Common_Tasks.Exceptions.ExceptionWithErrorCode ErrorWithCode)
            {
                throw ErrorWithCode;
            }
            catch (Exception er)
            {
                throw new Exception(string.Format("{0}{1}{2}", er.Message, Environment.NewLine, @"DalviTra.Person_Face.Train"));
            }

        }

        /// <summary>
        /// Sends the image to be matched against the group. Results come back through callback
        /// rather than a return value.
        /// </summary>
        public static async Task Identify(byte[] Image, Action<string> callback)
        {
            try
            {
                await FacialRecognition.IdentifyPerson(Image, "consuspeople", callback);
            }
            catch (Common_Tasks.Exceptions.ExceptionWithErrorCode ErrorWithCode)
            {
                throw ErrorWithCode;
            }
            catch (Exception er)
            {
                throw new Exception(string.Format("{0}{1}{2}", er.Message, Environment.NewLine, @"DalviTra.Person_Face.Identify"));
            }
        }

        /// <summary>
        /// Runs synchronously and has only a general catch, so coded exceptions are wrapped too.
        /// callback may be null and is passed on as given.
        /// </summary>
        public static void CheckandCreatePersonGroup(Action<string> callback = null)
        {
            try
            {
                FacialRecognition.CheckAndCreatePersonGroup("consuspeople", callback);
            }
            catch (Exception er)
            {
                throw new Exception(string.Format("{0}{1}{2}", er.Message, Environment.NewLine, @"DalviTra.Person_Face.CheckandCreatePersonGroup"));
            }
        }
    }
}
