/*
 * Empty public class with only a do-nothing default constructor.
 */
namespace merchant
{
    public class Placeholder
    {
        public Placeholder()
        {

        }
    }
}
