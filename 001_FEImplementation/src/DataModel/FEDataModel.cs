/*
 * Entity Framework context opened from the given connection string, with no entity sets and an
 * empty model setup.
 */
using System.Data.Entity;

namespace FEImplementation.DataModel
{
    public class FEDataModel : System.Data.Entity.DbContext
    {
        public FEDataModel(string connectionString) : base(connectionString)
        {
        }

        protected override void OnModelCreating(DbModelBuilder modelBuilder)
        {
            
        }
    }
}
