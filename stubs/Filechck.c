/*
 * Stand-in for Filechck.dll, the licence component of CopyProtection.Authorizer, which can't be
 * had here. It always refuses: ValidateDLL accepts this product's DLL, CheckLicense answers
 * "product not authorized" (CPROT_PRODUCT_NOT_AUTHORIZED, ParmValue CPROT_NOT_AUTHORIZED).
 * No input, setting or date makes it authorise. Results carry the offset the caller removes:
 * 317 + ((ParmValue * 669) mod 400), taken from the ParmValue passed in.
 */
#include <stdint.h>

#define CPROT_NOT_AUTHORIZED 1
#define CPROT_PRODUCT_NOT_AUTHORIZED (-4)

static int32_t offset(int64_t parm_value)
{
    return (int32_t)(317 + ((parm_value * 669) % 400));
}

int32_t ValidateDLL(int64_t *customer_number, int64_t *product_number, int64_t *parm_value)
{
    int accepted = *customer_number == 326 && *product_number == 581;
    return offset(*parm_value) + accepted;
}

int32_t CheckLicense(int64_t *parm_value)
{
    int32_t result = offset(*parm_value) + CPROT_PRODUCT_NOT_AUTHORIZED;
    *parm_value = CPROT_NOT_AUTHORIZED;
    return result;
}

int32_t CheckFlags(int64_t *index)
{
    (void)index;
    return 0;
}

int32_t ViewExpirationDate(int64_t *month, int64_t *day, int64_t *year)
{
    *month = 0;
    *day = 0;
    *year = 0;
    return 0;
}
