/*
 * Plain status codes: Pending, Active and Done are 1 to 3, while Ready is 16 and Failed is 1040.
 */
namespace StatusCodes2 {
	internal enum Status : int {
		Ready = 16,
		Pending = 1,
		Active = 2,
		Done = 3,
		Failed = 1040
	}
}
