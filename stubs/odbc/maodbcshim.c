/* Shim in front of the MariaDB ODBC driver (libmaodbc.so), the stand-in database's driver.
 * Connector/ODBC 3.1 takes the length given with SQL_ATTR_CURRENT_CATALOG to SQLSetConnectAttrW
 * as characters, while ODBC (and OdbcConnection.ChangeDatabase) gives it in bytes: the driver then
 * converts the memory after the name too and fails with HY001 when that holds an unpaired
 * surrogate. This shim passes that length in characters; every other function is the driver's own,
 * found by unixODBC through the shim's dependency on libmaodbc.so. The DSN BSS names it as Driver.
 * Build (.ci/db.sh): gcc -shared -fPIC -o libmaodbcshim.so maodbcshim.c -Wl,--no-as-needed <dir>/libmaodbc.so -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>

#define SQL_ATTR_CURRENT_CATALOG 109

typedef short (*SetConnectAttrW)(void *hdbc, int attribute, void *value, int length);

short SQLSetConnectAttrW(void *hdbc, int attribute, void *value, int length)
{
    static SetConnectAttrW driver;
    if (!driver)
        driver = (SetConnectAttrW)dlsym(RTLD_NEXT, "SQLSetConnectAttrW");
    if (attribute == SQL_ATTR_CURRENT_CATALOG && length > 0)
        length /= 2;
    return driver(hdbc, attribute, value, length);
}
