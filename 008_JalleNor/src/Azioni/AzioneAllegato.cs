/*
 * Plain data holder that pairs an integer attachment id with a path string.
 */
namespace JalleNor.Azioni
{
    public class AzioneAllegato
    {
        public int IdAllegato { get; set; }
        public string Percorso { get; set; }
    }
}
