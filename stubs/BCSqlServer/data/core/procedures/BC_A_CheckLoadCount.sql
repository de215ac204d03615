-- Stand-in procedure (BCSqlServer): licence count check. Unlicensed database: always refused.
SELECT raiserror('Duomenų bazė neregistruota: licencijų nėra.');
