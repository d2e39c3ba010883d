/*
 * Stand-in for the licence-key decoder libraries strtest5.dll, strtest5a.dll,
 * strtest6.dll and strtest6a.dll that ixnono.LL's LCS and LCS2 call (LC.vb).
 * The real ones are the maker's and cannot be had.
 *
 * This stand-in refuses every key: LicKeyDec returns 0 and leaves every output
 * as the caller set it. It exports no getVersion, so LCS.Version and
 * LCS2.Version report 0.
 *
 * Built by ixnonoLL/src/ixnonoLL.vbproj (target BuildLicDecoderStub) into
 * libstrtest5.so and libstrtest5a.so (five arguments, as LCS declares) and, with
 * -DSTRTEST6, libstrtest6.so and libstrtest6a.so (six arguments, as LCS2
 * declares). Mono finds lib<name>.so beside the assemblies.
 */
#include <stdint.h>

int LicKeyDec(char *lickey, intptr_t *xid, intptr_t *zid, intptr_t *licid, intptr_t *exp
#ifdef STRTEST6
	, intptr_t *adata
#endif
	)
{
	(void)lickey; (void)xid; (void)zid; (void)licid; (void)exp;
#ifdef STRTEST6
	(void)adata;
#endif
	return 0;
}
