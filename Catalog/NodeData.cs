namespace Catalog
{
    //Данные каталога, хранятся в Tag узла дерева
    public class NodeData
    {
        public int id;
        public string name;
        public int id_parent;
    }
}
