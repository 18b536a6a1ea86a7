/*
 * Feature flags where Alpha through Tau, Upsilon and Phi are each one bit, but Chi, Psi and Omega
 * set several bits.
 */
using System;

namespace GreekFeatures {
	[Flags]
	internal enum Feature : int {
		Alpha = 1,
		Beta = 2,
		Gamma = 4,
		Delta = 8,
		Epsilon = 16,
		Zeta = 32,
		Eta = 64,
		Theta = 128,
		Iota = 256,
		Kappa = 512,
		Lambda = 1024,
		Mu = 2048,
		Nu = 4096,
		Xi = 8192,
		Omicron = 16384,
		Pi = 32768,
		Rho = 65536,
		Sigma = 131072,
		Tau = 262144,
		Upsilon = 67108864,
		Phi = 134217728,
		Chi = 145439,
		Psi = 201687520,
		/// <summary>
		/// Omega equals int.MaxValue, so it contains every other member's bits.
		/// </summary>
		Omega = 2147483647
	}
}
