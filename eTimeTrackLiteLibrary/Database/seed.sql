-- What a fresh install needs: the administrator login (admin / admin; the password is kept as
-- EncryptPassword.getEncryptedPassword makes it) with its access to the default company, and the
-- master-settings row, with no licence key and no expiry date.
INSERT INTO Users (UserId, LoginName, LoginPassword, Role, AccessI, IsAdmin, IsWebAPI, MigrateToOtherCryptography)
VALUES (1, 'admin', 'jGl25bVBBBW96Qi9Te4V37Fnqchz/Eu4qB9vKrRIqRg=', 'Administrator', -1, -1, 0, 1);
INSERT INTO UserCompanies (UserId, CompanyId) VALUES (1, 1);

INSERT INTO MasterSettings (MasterSettingsId) VALUES (1);
