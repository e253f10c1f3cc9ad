CREATE TABLE regedit (
    re_pc VARCHAR(50),
    re_user VARCHAR(50),
    re_software VARCHAR(50),
    re_profil VARCHAR(50),
    re_detail VARCHAR(255),
    re_nomprop VARCHAR(255),
    re_valprop VARCHAR(4000)
)
