/*
 * Product and module codes; values start at 1, so the default zero names no member.
 */
namespace license_library.standard.Models.Types
{
    public enum ProdutoTypes
    {
        RIS = 1,
        PRINTER = 2,
        PACS = 3
    }

    public enum ModuloTypes
    {
        ENVIO_DE_IMAGEM_DICOM = 1,

        GARDETIA_PRINT_ADV = 2,

        GARDETIA_VIRTUAL_PRINTER = 3,

        GARDETIA_PRINT_LITE = 4
    }
}
