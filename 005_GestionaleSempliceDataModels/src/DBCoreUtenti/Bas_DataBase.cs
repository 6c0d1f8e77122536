/*
 * Entity for a row of the database list: a short id and display alias mapped to a database name
 * and connection string, read by RepoDataBase.
 */
namespace GestionaleSempliceDataModels.DBCoreUtenti
{
    using System.ComponentModel.DataAnnotations;

    public class Bas_DataBase
    {
        [Key]
        public short IdDataBase { get; set; }

        [Required]
        [StringLength(100)]
        public string AliasDataBase { get; set; }

        [Required]
        [StringLength(100)]
        public string NomeDataBase { get; set; }

        [Required]
        [StringLength(250)]
        public string DbConnection { get; set; }
    }
}
