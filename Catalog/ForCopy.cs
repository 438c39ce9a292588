/*
 * Plain holder of one component's column values, copied field by field, with no logic of its own.
 */
namespace Catalog
{
    //Вырезанный компонент, ожидающий вставки в другой каталог
    public class ForCopy
    {
        public int id;
        public string name;
        public int count;
        public string description;
        public byte[] datasheet;
        public int id_korpus;
        public int id_cat;
        public string smd;
        public int num_cell;
        public int porog;
    }
}
