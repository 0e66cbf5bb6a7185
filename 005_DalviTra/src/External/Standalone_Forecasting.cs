/*
 * Declares Standalone_Forecasting as an empty internal class in this namespace.
 */
namespace DalviTra.External
{
	class Standalone_Forecasting
	{
	}
}
