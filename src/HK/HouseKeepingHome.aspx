This is a marker file of the precompiled site: the page is the class ASP.hk_housekeepinghome_aspx in bin/App.dll (see bin/HouseKeepingHome.aspx.compiled). Do not delete it.
