/*
 * Entity Framework context for the core users database, holding the database list, users and the
 * single-column project table. The connection is taken from CurrentSession.DbCoreConnection each
 * time a context is built. OnModelCreating maps the string columns as non-Unicode and keeps table
 * names singular.
 */
namespace GestionaleSempliceDataModels.DBCoreUtenti
{
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    using System.Data.Entity;
    using System.Data.Entity.ModelConfiguration.Conventions;
    using GestionaleSempliceDataModels.PrivateModels;

    public class DBCoreUtenti : DbContext
    {
        /// <summary>
        /// CurrentSession.DbCoreConnection is read on every construction, so a change to it affects
        /// only contexts created afterwards.
        /// </summary>
        public DBCoreUtenti()
            : base(CurrentSession.DbCoreConnection)
        {
        }

        public virtual DbSet<Bas_DataBase> Bas_DataBase { get; set; }
        public virtual DbSet<project> project { get; set; }
        public virtual DbSet<Dat_Utenti> Dat_Utenti { get; set; }

        protected override void OnModelCreating(DbModelBuilder modelBuilder)
        {
            // Tables are named as their classes, not in EF's English plural.
            modelBuilder.Conventions.Remove<PluralizingTableNameConvention>();

            // IsUnicode(false) makes EF use non-Unicode string types and parameters for these
            // columns.
            modelBuilder.Entity<Bas_DataBase>()
                .Property(e => e.AliasDataBase)
                .IsUnicode(false);

            modelBuilder.Entity<Bas_DataBase>()
                .Property(e => e.NomeDataBase)
                .IsUnicode(false);

            modelBuilder.Entity<Bas_DataBase>()
                .Property(e => e.DbConnection)
                .IsUnicode(false);

            modelBuilder.Entity<Dat_Utenti>()
                .Property(e => e.Password)
                .IsUnicode(false);

            modelBuilder.Entity<Dat_Utenti>()
                .Property(e => e.Utente)
                .IsUnicode(false);
        }
    }

    /// <summary>
    /// The Table attribute fixes the name to "project"; Versione, a byte key, is the only mapped
    /// column.
    /// </summary>
    [Table("project")]
    public class project
    {
        [Key]
        public byte Versione { get; set; }
    }
}
