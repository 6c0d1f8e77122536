/*
 * Product list filter that adds nothing to the BaseFiltri paging and search fields.
 */
namespace JalleNor.Prodotti
{
    public class DTOListaProdottiFiltri : BaseFiltri
    {
    }
}
