/*
 * Checks that the core connection CurrentSession derives from the master connection uses the
 * DbCoreUtenti database with the master's server and user.
 */
using GestionaleSempliceDataModels;
using MySql.Data.MySqlClient;
using Xunit;

namespace GS.Tests
{
    [Collection("Mapper")]
    public class SessionTests
    {
        [Fact]
        public void CoreConnectionIsMasterWithCoreDatabase()
        {
            CurrentSession.DbMasterConnection = TestSetup.Master;
            try
            {
                var b = new MySqlConnectionStringBuilder(CurrentSession.DbCoreConnection);
                Assert.Equal("DbCoreUtenti", b.Database);
                Assert.Equal("127.0.0.1", b.Server);
                Assert.Equal("gs", b.UserID);
            }
            finally
            {
                // Resetting the static setting in finally keeps it from leaking into other tests.
                CurrentSession.DbMasterConnection = null;
            }
        }
    }
}
