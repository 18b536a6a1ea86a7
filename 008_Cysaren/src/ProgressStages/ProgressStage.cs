/*
 * Consecutive stage values 0 to 4, so a default value is Idle.
 */
namespace ProgressStages
{
	internal enum ProgressStage : int
	{
		Idle      = 0,
		Started   = 1,
		Running   = 2,
		Finishing = 3,
		Completed = 4,
	}
}
