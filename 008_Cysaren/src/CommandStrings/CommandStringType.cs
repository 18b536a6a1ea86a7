/*
 * Flag values for the uflags argument of GetCommandString; Unicode (4) combines with HelpText to
 * give 5 and with Validate to give 6.
 */
namespace CommandStrings
{
	using System;

	[Flags]
	internal enum CommandStringType : int
	{
		VerbText        = 0,
		HelpText        = 1,
		Validate        = 2,
		Unicode         = 4,
		UnicodeHelpText = 5,
		UnicodeValidate = 6,
	}
}
