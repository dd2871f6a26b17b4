/*
 * Declares an empty internal class that holds no state and performs no work.
 */
namespace WaterShedModel
{
     class WaterFlow
    {
    }
}
