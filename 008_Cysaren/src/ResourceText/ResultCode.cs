namespace ResourceText {
	internal enum ResultCode : uint {
		Ok = 6156u,
		Warn = 8976u,
		Err = 8977u,
		Fatal = 30320u,
		Timeout = 8499u,
		Denied = 33585u,
		Missing = 33582u,
		Conflict = 16384u,
		Invalid = 4205u,
		Expired = 33577u,
		Closed = 33578u,
		Locked = 33579u,
		Busy = 33580u,
		Retry = 5268u,
		Skipped = 5297u,
		Unknown = 33562u,
		Partial = 4151u,
		Throttled = 30315u,
		Queued = 30317u,
		Flushed = 33555u
	}
}
