/*
 * Runs the user and variety classes against the test database. Each test saves its own rows with
 * fresh GUID codes, so the tests can share the database without clashing.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using DalviTra;
using Xunit;

namespace Tests.CSharp
{
    public class DatabaseTests
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so the connection string is set before every
        /// test.
        /// </summary>
        public DatabaseTests() => TestDatabase.Use();

        [Fact]
        public void Administrator_IsFoundByName_WithHisRoles()
        {
            // Looks up the ID first and then loads the user from it, which tests both steps.
            var Admin = new User(User.UserIDFromUsername("Admin.Strator"));

            Assert.Equal("Admin.Strator", Admin.Username);
            Assert.True(Admin.IsInRole("Supervisor"));
            Assert.Contains("ADMIN", Admin.AdminRoles);
        }

        [Fact]
        public void Administrator_Password_IsAccepted_AndAWrongOneRefused()
        {
            var Admin = new User("Admin.Strator");

            Assert.True(Admin.ValidatePassword("Welcome1"));
            // Differs from the stored password only in the case of the first letter.
            Assert.False(Admin.ValidatePassword("welcome1"));
        }

        [Fact]
        public void UnknownUser_HasNoID()
        {
            // An unknown username gives Guid.Empty, not an exception.
            Assert.Equal(Guid.Empty, User.UserIDFromUsername("No.Body"));
        }

        private static Guid NewProductGroup()
        {
            Guid ID = Guid.NewGuid();
            // The group's ID doubles as its GroupCode, so every call gives a unique code.
            TestDatabase.Execute("INSERT INTO tblPRODUCT_GROUP (ID, GroupCode, Name) VALUES (@ID, @Code, 'Strawberries')",
                new SqlParameter("@ID", ID), new SqlParameter("@Code", ID.ToString()));
            return ID;
        }

        private static Variety NewVariety(Guid ProductGroup)
        {
            // Takes the first 8 of the 32 hex digits of a new GUID as a code that is very likely
            // unique.
            return new Variety { Code = Guid.NewGuid().ToString("N").Substring(0, 8), Name = "Elsanta", Enabled = true, ProductGroup = ProductGroup, ExternalCode = "" };
        }

        [Fact]
        public void Variety_SavedIsListed_AndADuplicateCodeIsRefused()
        {
            Guid Group = NewProductGroup();
            Variety First = NewVariety(Group);

            First.Save();

            DataTable List = Variety.List(true, Group);
            // Exactly one row is expected because the group is new to this test.
            Assert.Single(List.Rows);
            Assert.Equal(First.ID, (Guid)List.Rows[0]["ID"]);
            Assert.Equal("Elsanta", new Variety(First.ID).Name);

            Variety Second = NewVariety(Group);
            Second.Code = First.Code;
            // A second variety that reuses the first one's code must throw a plain Exception when
            // it is saved.
            var Error = Assert.Throws<Exception>(() => Second.Save());
            Assert.StartsWith("This varietyalready exists", Error.Message);
        }

        [Fact]
        public void Variety_InUse_IsNotDeleted()
        {
            Variety Grown = NewVariety(NewProductGroup());
            Grown.Save();
            // A plot that points at the variety marks it as used.
            TestDatabase.Execute("INSERT INTO tblPLOT (Code, Name, Variety) VALUES ('P1', 'North', @Variety)", new SqlParameter("@Variety", Grown.ID));

            var Error = Assert.Throws<Exception>(() => Grown.Delete());

            Assert.StartsWith("Unable to delete this record because it is has been used", Error.Message);
            // The variety still loads under its ID after the refused delete.
            Assert.Equal(Grown.ID, new Variety(Grown.ID).ID);
        }
    }
}
