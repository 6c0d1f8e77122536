/*
 * Join row with its own int key IdAss that links two Ordine records, one by the long IdDDT and one
 * by the long IdFattura.
 */
namespace GestionaleSempliceDataModels
{
    using System.ComponentModel.DataAnnotations;
    
    public partial class Ass_DDT_Fatture
    {
        [Key]
        public int IdAss { get; set; }
        public long IdDDT { get; set; }
        public long IdFattura { get; set; }
        public virtual Ordine Ordine { get; set; }
        public virtual Ordine Ordine1 { get; set; }
    }
}
